' Maps the ApuracaoCPRBDetalhe table's 16 columns onto a row-cursor entity built on
' SqlClientEntity. Typed properties read and write the current row through GetField, and the s_
' properties give a string view in which an empty string means null. Where and Aggregate register
' parameters on the entity's shared Query and cache one per column until their reset methods clear
' cache and query together, while Joins wraps the query's join parameters per alias. Insert,
' update and delete commands share one parameter order, key last, that the positional insert text
' relies on. AddNew, Insert, Alter, Delete and GetInfoData move data between an info object and
' the current row.
Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' MustInherit, so only a derived class is ever instantiated. Every MyBase call here, such as
''' GetField, the Get/Set converters, LoadFromSql, GetWherePrimaryKey, Insert, Alter and Delete,
''' resolves in SqlClientEntity or its bases; this class supplies the table name, column names,
''' parameter shapes and SQL text.
''' </summary>
Public MustInherit Class _ApuracaoCPRBDetalhe
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name placed into every generated SQL text and used when
    ''' registering WHERE parameters.
    ''' </summary>
    Public Sub New()
        ' QuerySource is read each time a statement is built, not captured here, so a value
        ' changed after construction affects later loads and commands. LoadAll concatenates it
        ' without brackets, while LoadByPrimaryKey, the insert and the delete wrap it in [ ].
        Me.QuerySource = "ApuracaoCPRBDetalhe"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions for this table. Each column property hands out one
    ''' WhereParameter per clause and keeps it. Reading Where.X twice therefore returns the same
    ''' condition instead of adding a second one. Hidden from COM like the other nested helpers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is the clause's only link to a query. Every tear-off read goes through it to
        ''' reach Query and QuerySource, so a WhereClause created for one entity adds conditions
        ''' only to that entity's query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Unlike the cached column properties below, each read of
        ''' TearOff.X adds a new parameter to the query. Reading TearOff.Num_ApCprbD twice gives
        ''' two conditions on the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created on first use and then kept for the clause's lifetime. The tear-off holds
                ' nothing but a reference back to this clause, so one instance serves every column
                ' and WhereClauseReset does not need to clear it.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Worked case: the first read finds the cache at Nothing, gets a parameter from TearOff,
        ''' which also registers it, and stores it, so the query now holds one Num_ApCprbD
        ''' condition. A second read returns that same object and the query still holds one.
        ''' </summary>
        Public ReadOnly Property Num_ApCprbD() As WhereParameter
            Get
                ' After the first read the query already holds this parameter. Later reads
                ' must not go through TearOff again, or a duplicate condition would be added.
                If _Num_ApCprbD_W Is Nothing Then
                    _Num_ApCprbD_W = TearOff.Num_ApCprbD
                End If
                Return _Num_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching scheme as Num_ApCprbD. Each column has its own cache field, so reading
        ''' NumAp_ApCprbD and CodEmp_ApCprbD once each leaves two conditions in the query, one per
        ''' column.
        ''' </summary>
        Public ReadOnly Property NumAp_ApCprbD() As WhereParameter
            Get
                If _NumAp_ApCprbD_W Is Nothing Then
                    _NumAp_ApCprbD_W = TearOff.NumAp_ApCprbD
                End If
                Return _NumAp_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_ApCprbD() As WhereParameter
            Get
                If _CodEmp_ApCprbD_W Is Nothing Then
                    _CodEmp_ApCprbD_W = TearOff.CodEmp_ApCprbD
                End If
                Return _CodEmp_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property NumInscEstab_ApCprbD() As WhereParameter
            Get
                If _NumInscEstab_ApCprbD_W Is Nothing Then
                    _NumInscEstab_ApCprbD_W = TearOff.NumInscEstab_ApCprbD
                End If
                Return _NumInscEstab_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property TipoInscEstab_ApCprbD() As WhereParameter
            Get
                If _TipoInscEstab_ApCprbD_W Is Nothing Then
                    _TipoInscEstab_ApCprbD_W = TearOff.TipoInscEstab_ApCprbD
                End If
                Return _TipoInscEstab_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' RecBruta_ApCprbD through ValorCPRB_ApCprbD, plus Adicao_ApCprbD, all receive a parameter
        ''' declared adDouble with precision 18 and scale 6, which the tear-off takes from
        ''' Parameters.
        ''' </summary>
        Public ReadOnly Property RecBruta_ApCprbD() As WhereParameter
            Get
                If _RecBruta_ApCprbD_W Is Nothing Then
                    _RecBruta_ApCprbD_W = TearOff.RecBruta_ApCprbD
                End If
                Return _RecBruta_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property RecDesonerada_ApCprbD() As WhereParameter
            Get
                If _RecDesonerada_ApCprbD_W Is Nothing Then
                    _RecDesonerada_ApCprbD_W = TearOff.RecDesonerada_ApCprbD
                End If
                Return _RecDesonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property RecNDesonerada_ApCprbD() As WhereParameter
            Get
                If _RecNDesonerada_ApCprbD_W Is Nothing Then
                    _RecNDesonerada_ApCprbD_W = TearOff.RecNDesonerada_ApCprbD
                End If
                Return _RecNDesonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Exclucao_ApCprbD() As WhereParameter
            Get
                If _Exclucao_ApCprbD_W Is Nothing Then
                    _Exclucao_ApCprbD_W = TearOff.Exclucao_ApCprbD
                End If
                Return _Exclucao_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_ApCprbD() As WhereParameter
            Get
                If _BaseCalculo_ApCprbD_W Is Nothing Then
                    _BaseCalculo_ApCprbD_W = TearOff.BaseCalculo_ApCprbD
                End If
                Return _BaseCalculo_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Aliquota_ApCprbD() As WhereParameter
            Get
                If _Aliquota_ApCprbD_W Is Nothing Then
                    _Aliquota_ApCprbD_W = TearOff.Aliquota_ApCprbD
                End If
                Return _Aliquota_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property ValorCPRB_ApCprbD() As WhereParameter
            Get
                If _ValorCPRB_ApCprbD_W Is Nothing Then
                    _ValorCPRB_ApCprbD_W = TearOff.ValorCPRB_ApCprbD
                End If
                Return _ValorCPRB_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' The parameter behind this condition is VarChar of size 8, so the condition carries that
        ''' declaration rather than a numeric one.
        ''' </summary>
        Public ReadOnly Property CodAtividade_ApCprbD() As WhereParameter
            Get
                If _CodAtividade_ApCprbD_W Is Nothing Then
                    _CodAtividade_ApCprbD_W = TearOff.CodAtividade_ApCprbD
                End If
                Return _CodAtividade_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Desonerada_ApCprbD() As WhereParameter
            Get
                If _Desonerada_ApCprbD_W Is Nothing Then
                    _Desonerada_ApCprbD_W = TearOff.Desonerada_ApCprbD
                End If
                Return _Desonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Adicao_ApCprbD() As WhereParameter
            Get
                If _Adicao_ApCprbD_W Is Nothing Then
                    _Adicao_ApCprbD_W = TearOff.Adicao_ApCprbD
                End If
                Return _Adicao_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column. A new column needs a property here, a cache field below, a line
        ''' in WhereClauseReset and a tear-off property; without all four its conditions are either
        ''' added again on each read or survive a reset in the cache.
        ''' </summary>
        Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As WhereParameter
            Get
                If _GerarRetificacaoReinf_ApCprbD_W Is Nothing Then
                    _GerarRetificacaoReinf_ApCprbD_W = TearOff.GerarRetificacaoReinf_ApCprbD
                End If
                Return _GerarRetificacaoReinf_ApCprbD_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached parameters and flushes the query's WHERE list together. Clearing
        ''' only the cache would leave the old conditions in the query. Flushing only the query
        ''' would make later reads return parameters that are no longer part of it, so filters
        ''' set on them would be ignored.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Every one of the 16 cache fields must be cleared here. A field left out would keep
            ' handing back a parameter that FlushWhereParameters has removed from the query, so
            ' values set on it would no longer reach the query.
            _Num_ApCprbD_W = Nothing
            _NumAp_ApCprbD_W = Nothing
            _CodEmp_ApCprbD_W = Nothing
            _NumInscEstab_ApCprbD_W = Nothing
            _TipoInscEstab_ApCprbD_W = Nothing
            _RecBruta_ApCprbD_W = Nothing
            _RecDesonerada_ApCprbD_W = Nothing
            _RecNDesonerada_ApCprbD_W = Nothing
            _Exclucao_ApCprbD_W = Nothing
            _BaseCalculo_ApCprbD_W = Nothing
            _Aliquota_ApCprbD_W = Nothing
            _ValorCPRB_ApCprbD_W = Nothing
            _CodAtividade_ApCprbD_W = Nothing
            _Desonerada_ApCprbD_W = Nothing
            _Adicao_ApCprbD_W = Nothing
            _GerarRetificacaoReinf_ApCprbD_W = Nothing
            ' Drops every WHERE parameter of the query, including ones added straight through
            ' TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Makes a new WhereParameter with the Equal operand on every read. It registers that
        ''' parameter with the query under QuerySource before returning it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Receives the owning WhereClause and reaches the entity through the clause's private
            ''' _entity field, which a nested class may read. No other state is kept, so every
            ''' property below depends only on that entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ApCprbD() As WhereParameter
                Get
                    ' Column name and ADO parameter come from the same column's ColumnNames
                    ' constant and Parameters property, so name, SQL type and size stay paired.
                    ' Parameters builds a new ADO parameter on each read, so two tear-off reads
                    ' never share one.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_ApCprbD, Parameters.Num_ApCprbD, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller receives the
                    ' object. A parameter that is read but never given a value is still in the
                    ' query's WHERE list until the next flush.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumAp_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumAp_ApCprbD, Parameters.NumAp_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodEmp_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEmp_ApCprbD, Parameters.CodEmp_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumInscEstab_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumInscEstab_ApCprbD, Parameters.NumInscEstab_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoInscEstab_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoInscEstab_ApCprbD, Parameters.TipoInscEstab_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property RecBruta_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.RecBruta_ApCprbD, Parameters.RecBruta_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property RecDesonerada_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.RecDesonerada_ApCprbD, Parameters.RecDesonerada_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property RecNDesonerada_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.RecNDesonerada_ApCprbD, Parameters.RecNDesonerada_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Exclucao_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Exclucao_ApCprbD, Parameters.Exclucao_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property BaseCalculo_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.BaseCalculo_ApCprbD, Parameters.BaseCalculo_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Aliquota_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Aliquota_ApCprbD, Parameters.Aliquota_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property ValorCPRB_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorCPRB_ApCprbD, Parameters.ValorCPRB_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodAtividade_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodAtividade_ApCprbD, Parameters.CodAtividade_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Desonerada_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Desonerada_ApCprbD, Parameters.Desonerada_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Adicao_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Adicao_ApCprbD, Parameters.Adicao_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.GerarRetificacaoReinf_ApCprbD, Parameters.GerarRetificacaoReinf_ApCprbD, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            ''' <summary>
            ''' Set once by the constructor and never reassigned; all 16 properties reach the query
            ''' through it.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Nothing until TearOff is first read. WhereClauseReset leaves it in place, which is
        ''' harmless because it carries no per-column state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Assigned once in the constructor. Both the tear-off properties and WhereClauseReset
        ''' reach the entity's Query through this field.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Sixteen cache fields, one per column, all starting as Nothing. A field is Nothing when
        ''' no condition for its column has been added through the cached property since
        ''' construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_ApCprbD_W As WhereParameter = Nothing
        Private _NumAp_ApCprbD_W As WhereParameter = Nothing
        Private _CodEmp_ApCprbD_W As WhereParameter = Nothing
        Private _NumInscEstab_ApCprbD_W As WhereParameter = Nothing
        Private _TipoInscEstab_ApCprbD_W As WhereParameter = Nothing
        Private _RecBruta_ApCprbD_W As WhereParameter = Nothing
        Private _RecDesonerada_ApCprbD_W As WhereParameter = Nothing
        Private _RecNDesonerada_ApCprbD_W As WhereParameter = Nothing
        Private _Exclucao_ApCprbD_W As WhereParameter = Nothing
        Private _BaseCalculo_ApCprbD_W As WhereParameter = Nothing
        Private _Aliquota_ApCprbD_W As WhereParameter = Nothing
        Private _ValorCPRB_ApCprbD_W As WhereParameter = Nothing
        Private _CodAtividade_ApCprbD_W As WhereParameter = Nothing
        Private _Desonerada_ApCprbD_W As WhereParameter = Nothing
        Private _Adicao_ApCprbD_W As WhereParameter = Nothing
        Private _GerarRetificacaoReinf_ApCprbD_W As WhereParameter = Nothing


    End Class

    ''' <summary>
    ''' Same scheme as WhereClause, for aggregate columns. Each column property keeps one
    ''' AggregateParameter per clause, so repeated reads add one aggregate per column, not one
    ''' per read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' As in WhereClause, the entity passed here is the only route to Query, so aggregates
        ''' added through this clause go to that entity's query alone.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Reading TearOff.X directly adds a new aggregate parameter each time; the cached
        ''' properties below go through it only once.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' One tear-off per clause, made on first use. AggregateClauseReset does not clear
                ' it, since it holds only the back reference.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_ApCprbD() As AggregateParameter
            Get
                ' Cached on first read so the query holds a single aggregate for this column.
                If _Num_ApCprbD_W Is Nothing Then
                    _Num_ApCprbD_W = TearOff.Num_ApCprbD
                End If
                Return _Num_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' Same once-per-column caching as Num_ApCprbD. The cache fields end in _W like those of
        ''' WhereClause, but they hold AggregateParameter objects and are separate fields of this
        ''' class.
        ''' </summary>
        Public ReadOnly Property NumAp_ApCprbD() As AggregateParameter
            Get
                If _NumAp_ApCprbD_W Is Nothing Then
                    _NumAp_ApCprbD_W = TearOff.NumAp_ApCprbD
                End If
                Return _NumAp_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_ApCprbD() As AggregateParameter
            Get
                If _CodEmp_ApCprbD_W Is Nothing Then
                    _CodEmp_ApCprbD_W = TearOff.CodEmp_ApCprbD
                End If
                Return _CodEmp_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property NumInscEstab_ApCprbD() As AggregateParameter
            Get
                If _NumInscEstab_ApCprbD_W Is Nothing Then
                    _NumInscEstab_ApCprbD_W = TearOff.NumInscEstab_ApCprbD
                End If
                Return _NumInscEstab_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property TipoInscEstab_ApCprbD() As AggregateParameter
            Get
                If _TipoInscEstab_ApCprbD_W Is Nothing Then
                    _TipoInscEstab_ApCprbD_W = TearOff.TipoInscEstab_ApCprbD
                End If
                Return _TipoInscEstab_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property RecBruta_ApCprbD() As AggregateParameter
            Get
                If _RecBruta_ApCprbD_W Is Nothing Then
                    _RecBruta_ApCprbD_W = TearOff.RecBruta_ApCprbD
                End If
                Return _RecBruta_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property RecDesonerada_ApCprbD() As AggregateParameter
            Get
                If _RecDesonerada_ApCprbD_W Is Nothing Then
                    _RecDesonerada_ApCprbD_W = TearOff.RecDesonerada_ApCprbD
                End If
                Return _RecDesonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property RecNDesonerada_ApCprbD() As AggregateParameter
            Get
                If _RecNDesonerada_ApCprbD_W Is Nothing Then
                    _RecNDesonerada_ApCprbD_W = TearOff.RecNDesonerada_ApCprbD
                End If
                Return _RecNDesonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Exclucao_ApCprbD() As AggregateParameter
            Get
                If _Exclucao_ApCprbD_W Is Nothing Then
                    _Exclucao_ApCprbD_W = TearOff.Exclucao_ApCprbD
                End If
                Return _Exclucao_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_ApCprbD() As AggregateParameter
            Get
                If _BaseCalculo_ApCprbD_W Is Nothing Then
                    _BaseCalculo_ApCprbD_W = TearOff.BaseCalculo_ApCprbD
                End If
                Return _BaseCalculo_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Aliquota_ApCprbD() As AggregateParameter
            Get
                If _Aliquota_ApCprbD_W Is Nothing Then
                    _Aliquota_ApCprbD_W = TearOff.Aliquota_ApCprbD
                End If
                Return _Aliquota_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property ValorCPRB_ApCprbD() As AggregateParameter
            Get
                If _ValorCPRB_ApCprbD_W Is Nothing Then
                    _ValorCPRB_ApCprbD_W = TearOff.ValorCPRB_ApCprbD
                End If
                Return _ValorCPRB_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property CodAtividade_ApCprbD() As AggregateParameter
            Get
                If _CodAtividade_ApCprbD_W Is Nothing Then
                    _CodAtividade_ApCprbD_W = TearOff.CodAtividade_ApCprbD
                End If
                Return _CodAtividade_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Desonerada_ApCprbD() As AggregateParameter
            Get
                If _Desonerada_ApCprbD_W Is Nothing Then
                    _Desonerada_ApCprbD_W = TearOff.Desonerada_ApCprbD
                End If
                Return _Desonerada_ApCprbD_W
            End Get
        End Property

        Public ReadOnly Property Adicao_ApCprbD() As AggregateParameter
            Get
                If _Adicao_ApCprbD_W Is Nothing Then
                    _Adicao_ApCprbD_W = TearOff.Adicao_ApCprbD
                End If
                Return _Adicao_ApCprbD_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached aggregate column. A new column needs the same four additions as in
        ''' WhereClause: property, cache field, reset line and tear-off property.
        ''' </summary>
        Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As AggregateParameter
            Get
                If _GerarRetificacaoReinf_ApCprbD_W Is Nothing Then
                    _GerarRetificacaoReinf_ApCprbD_W = TearOff.GerarRetificacaoReinf_ApCprbD
                End If
                Return _GerarRetificacaoReinf_ApCprbD_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cache and flushes the query's aggregate list together, for the same
        ''' reason as WhereClauseReset. Either step alone would leave the cache and the query
        ''' out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' All 16 aggregate cache fields are cleared before the flush. Leaving one out would
            ' let its property return an AggregateParameter the query no longer holds.
            _Num_ApCprbD_W = Nothing
            _NumAp_ApCprbD_W = Nothing
            _CodEmp_ApCprbD_W = Nothing
            _NumInscEstab_ApCprbD_W = Nothing
            _TipoInscEstab_ApCprbD_W = Nothing
            _RecBruta_ApCprbD_W = Nothing
            _RecDesonerada_ApCprbD_W = Nothing
            _RecNDesonerada_ApCprbD_W = Nothing
            _Exclucao_ApCprbD_W = Nothing
            _BaseCalculo_ApCprbD_W = Nothing
            _Aliquota_ApCprbD_W = Nothing
            _ValorCPRB_ApCprbD_W = Nothing
            _CodAtividade_ApCprbD_W = Nothing
            _Desonerada_ApCprbD_W = Nothing
            _Adicao_ApCprbD_W = Nothing
            _GerarRetificacaoReinf_ApCprbD_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Assigned once by the constructor; TearOffAggregateParameter reaches the query through
        ''' this field of its clause.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Makes a new AggregateParameter and adds it to the query on every read.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Keeps the owning AggregateClause; the entity and its query are reached through it on
            ''' every read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ApCprbD() As AggregateParameter
                Get
                    ' Unlike the WHERE tear-off, no operand and no QuerySource are passed: the
                    ' aggregate gets only the column name and a fresh ADO parameter from
                    ' Parameters, and is added to the query without a table name.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_ApCprbD, Parameters.Num_ApCprbD)
                    ' Added inside the getter, so a bare read changes the query. Reading
                    ' TearOff.Num_ApCprbD twice leaves two aggregates on the same column.
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumAp_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumAp_ApCprbD, Parameters.NumAp_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodEmp_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_ApCprbD, Parameters.CodEmp_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumInscEstab_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumInscEstab_ApCprbD, Parameters.NumInscEstab_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoInscEstab_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoInscEstab_ApCprbD, Parameters.TipoInscEstab_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property RecBruta_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.RecBruta_ApCprbD, Parameters.RecBruta_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property RecDesonerada_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.RecDesonerada_ApCprbD, Parameters.RecDesonerada_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property RecNDesonerada_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.RecNDesonerada_ApCprbD, Parameters.RecNDesonerada_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Exclucao_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Exclucao_ApCprbD, Parameters.Exclucao_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property BaseCalculo_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.BaseCalculo_ApCprbD, Parameters.BaseCalculo_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Aliquota_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Aliquota_ApCprbD, Parameters.Aliquota_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property ValorCPRB_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorCPRB_ApCprbD, Parameters.ValorCPRB_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodAtividade_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodAtividade_ApCprbD, Parameters.CodAtividade_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Desonerada_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Desonerada_ApCprbD, Parameters.Desonerada_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Adicao_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Adicao_ApCprbD, Parameters.Adicao_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.GerarRetificacaoReinf_ApCprbD, Parameters.GerarRetificacaoReinf_ApCprbD)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor; all 16 properties read the entity through it.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Nothing until TearOff is first read, then kept for the clause's lifetime.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' One cache field per column, each Nothing until its property is first read and again
        ''' after AggregateClauseReset.
        ''' </summary>
        Private _Num_ApCprbD_W As AggregateParameter = Nothing
        Private _NumAp_ApCprbD_W As AggregateParameter = Nothing
        Private _CodEmp_ApCprbD_W As AggregateParameter = Nothing
        Private _NumInscEstab_ApCprbD_W As AggregateParameter = Nothing
        Private _TipoInscEstab_ApCprbD_W As AggregateParameter = Nothing
        Private _RecBruta_ApCprbD_W As AggregateParameter = Nothing
        Private _RecDesonerada_ApCprbD_W As AggregateParameter = Nothing
        Private _RecNDesonerada_ApCprbD_W As AggregateParameter = Nothing
        Private _Exclucao_ApCprbD_W As AggregateParameter = Nothing
        Private _BaseCalculo_ApCprbD_W As AggregateParameter = Nothing
        Private _Aliquota_ApCprbD_W As AggregateParameter = Nothing
        Private _ValorCPRB_ApCprbD_W As AggregateParameter = Nothing
        Private _CodAtividade_ApCprbD_W As AggregateParameter = Nothing
        Private _Desonerada_ApCprbD_W As AggregateParameter = Nothing
        Private _Adicao_ApCprbD_W As AggregateParameter = Nothing
        Private _GerarRetificacaoReinf_ApCprbD_W As AggregateParameter = Nothing

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins. A column can get at most one condition per
    ''' name on that join, because the tear-off first checks the conditions already on the
    ''' JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause


        ''' <summary>
        ''' The JoinParameter comes from JoinsProxy.Item and is shared with the query's join list.
        ''' Conditions and result columns change that shared object; only the per-column caches
        ''' belong to this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built over the shared JoinParameter, not over this wrapper. Two JoinClause objects
        ''' for the same alias therefore see the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Made on first read and built from the shared JoinParameter, so a tear-off from
                ' any wrapper of the same alias looks up and adds conditions in the same
                ' dictionary.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set of the query.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name goes to the JoinParameter unchanged: no brackets or alias are added and no
            ' check against this table's columns is made here.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns taken from the joined table; the join conditions and
            ' this wrapper's condition caches stay as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition on this join, including ones added through other wrappers
        ''' for the same alias.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Protected, so only derived classes can call it. The shared dictionary is cleared
            ' first and then this wrapper's caches; another wrapper for the same alias keeps its
            ' cached references, which then point to conditions no longer on the join.
            _joinparameter.JoinConditions.Clear()
            _Num_ApCprbD_J = Nothing
            _NumAp_ApCprbD_J = Nothing
            _CodEmp_ApCprbD_J = Nothing
            _NumInscEstab_ApCprbD_J = Nothing
            _TipoInscEstab_ApCprbD_J = Nothing
            _RecBruta_ApCprbD_J = Nothing
            _RecDesonerada_ApCprbD_J = Nothing
            _RecNDesonerada_ApCprbD_J = Nothing
            _Exclucao_ApCprbD_J = Nothing
            _BaseCalculo_ApCprbD_J = Nothing
            _Aliquota_ApCprbD_J = Nothing
            _ValorCPRB_ApCprbD_J = Nothing
            _CodAtividade_ApCprbD_J = Nothing
            _Desonerada_ApCprbD_J = Nothing
            _Adicao_ApCprbD_J = Nothing
            _GerarRetificacaoReinf_ApCprbD_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition stored under the computed column name, creating and registering
        ''' one if absent. ColumnParameter supplies both the name and the parameter object; Operand
        ''' defaults to Equal and is used only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                ByVal ColumnParameter As UAUADODB.Parameter, _
                                Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim columnName As String

            ' Worked case: FromJoinClause Nothing with Parameters.CodEmp_ApCprbD gives the key
            ' CodEmp_ApCprbD, the same key TearOff.CodEmp_ApCprbD uses, so either route returns
            ' the one condition stored under that name.
            If FromJoinClause Is Nothing Then
                ' The "@" prefix is stripped because parameter names carry it and column names
                ' do not.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Worked case: a source wrapper whose JoinedAlias is B and the parameter
                ' @CodEmp_ApCprbD give [B].[CodEmp_ApCprbD]. Because that key differs from the
                ' bare name, a column can carry one unqualified condition and one per source
                ' alias.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The key is the name built above, so calling again with the same column and
            ' source alias returns the stored condition instead of adding a duplicate.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' On this path the Operand argument is ignored; a second call with a different
                ' Operand returns the stored condition with the operand it was created with.
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' The last argument is Nothing here, while the tear-off passes the table name in
                ' that position; the column text may carry a bracketed alias when a source clause
                ' is given.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registering through the JoinParameter is what makes the condition visible to
                ' later ContainsKey checks, both here and in the tear-off.
                _joinparameter.AddJoinCondition(condition)
            End If

            ' The same object is returned on both paths, so repeated calls for one key share a
            ' single condition instance.
            Return condition

        End Function

        ''' <summary>
        ''' Cached per wrapper. Since Joins hands out a new JoinClause on each read, this cache
        ''' does not outlive the wrapper; the tear-off's ContainsKey check still prevents
        ''' duplicates.
        ''' </summary>
        Public ReadOnly Property Num_ApCprbD() As JoinCondition
            Get
                ' Worked case: Joins(alias).Num_ApCprbD read twice builds two wrappers. The first
                ' wrapper's tear-off creates the condition; the second wrapper's cache is empty,
                ' its tear-off finds the key and returns the same condition, so the join still
                ' holds one.
                If _Num_ApCprbD_J Is Nothing Then
                    _Num_ApCprbD_J = TearOff.Num_ApCprbD
                End If
                Return _Num_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property NumAp_ApCprbD() As JoinCondition
            Get
                If _NumAp_ApCprbD_J Is Nothing Then
                    _NumAp_ApCprbD_J = TearOff.NumAp_ApCprbD
                End If
                Return _NumAp_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_ApCprbD() As JoinCondition
            Get
                If _CodEmp_ApCprbD_J Is Nothing Then
                    _CodEmp_ApCprbD_J = TearOff.CodEmp_ApCprbD
                End If
                Return _CodEmp_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property NumInscEstab_ApCprbD() As JoinCondition
            Get
                If _NumInscEstab_ApCprbD_J Is Nothing Then
                    _NumInscEstab_ApCprbD_J = TearOff.NumInscEstab_ApCprbD
                End If
                Return _NumInscEstab_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property TipoInscEstab_ApCprbD() As JoinCondition
            Get
                If _TipoInscEstab_ApCprbD_J Is Nothing Then
                    _TipoInscEstab_ApCprbD_J = TearOff.TipoInscEstab_ApCprbD
                End If
                Return _TipoInscEstab_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property RecBruta_ApCprbD() As JoinCondition
            Get
                If _RecBruta_ApCprbD_J Is Nothing Then
                    _RecBruta_ApCprbD_J = TearOff.RecBruta_ApCprbD
                End If
                Return _RecBruta_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property RecDesonerada_ApCprbD() As JoinCondition
            Get
                If _RecDesonerada_ApCprbD_J Is Nothing Then
                    _RecDesonerada_ApCprbD_J = TearOff.RecDesonerada_ApCprbD
                End If
                Return _RecDesonerada_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property RecNDesonerada_ApCprbD() As JoinCondition
            Get
                If _RecNDesonerada_ApCprbD_J Is Nothing Then
                    _RecNDesonerada_ApCprbD_J = TearOff.RecNDesonerada_ApCprbD
                End If
                Return _RecNDesonerada_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property Exclucao_ApCprbD() As JoinCondition
            Get
                If _Exclucao_ApCprbD_J Is Nothing Then
                    _Exclucao_ApCprbD_J = TearOff.Exclucao_ApCprbD
                End If
                Return _Exclucao_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_ApCprbD() As JoinCondition
            Get
                If _BaseCalculo_ApCprbD_J Is Nothing Then
                    _BaseCalculo_ApCprbD_J = TearOff.BaseCalculo_ApCprbD
                End If
                Return _BaseCalculo_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property Aliquota_ApCprbD() As JoinCondition
            Get
                If _Aliquota_ApCprbD_J Is Nothing Then
                    _Aliquota_ApCprbD_J = TearOff.Aliquota_ApCprbD
                End If
                Return _Aliquota_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property ValorCPRB_ApCprbD() As JoinCondition
            Get
                If _ValorCPRB_ApCprbD_J Is Nothing Then
                    _ValorCPRB_ApCprbD_J = TearOff.ValorCPRB_ApCprbD
                End If
                Return _ValorCPRB_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property CodAtividade_ApCprbD() As JoinCondition
            Get
                If _CodAtividade_ApCprbD_J Is Nothing Then
                    _CodAtividade_ApCprbD_J = TearOff.CodAtividade_ApCprbD
                End If
                Return _CodAtividade_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property Desonerada_ApCprbD() As JoinCondition
            Get
                If _Desonerada_ApCprbD_J Is Nothing Then
                    _Desonerada_ApCprbD_J = TearOff.Desonerada_ApCprbD
                End If
                Return _Desonerada_ApCprbD_J
            End Get
        End Property

        Public ReadOnly Property Adicao_ApCprbD() As JoinCondition
            Get
                If _Adicao_ApCprbD_J Is Nothing Then
                    _Adicao_ApCprbD_J = TearOff.Adicao_ApCprbD
                End If
                Return _Adicao_ApCprbD_J
            End Get
        End Property

        ''' <summary>
        ''' The last join column. A new column also needs a cache field, a line in
        ''' ClearJoinConditions and a tear-off property whose literal key equals its Parameters name
        ''' without the @.
        ''' </summary>
        Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As JoinCondition
            Get
                If _GerarRetificacaoReinf_ApCprbD_J Is Nothing Then
                    _GerarRetificacaoReinf_ApCprbD_J = TearOff.GerarRetificacaoReinf_ApCprbD
                End If
                Return _GerarRetificacaoReinf_ApCprbD_J
            End Get
        End Property


        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself rather than the JoinClause, unlike the WHERE and
            ''' aggregate tear-offs, which is why conditions are shared across every wrapper of one
            ''' alias.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The lookup key is the same name a new condition is stored under, so a second
            ''' read, even through another wrapper, returns the existing condition.
            ''' </summary>
            Public ReadOnly Property Num_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_ApCprbD") Then
                        condition = _clause.JoinConditions("Num_ApCprbD")
                    Else
                        ' The key, the column text and the Parameters name without its @ are the
                        ' same string. That equality keeps this key matching the one
                        ' AddJoinCondition computes when called with no source clause.
                        condition = New JoinCondition("Num_ApCprbD", Parameters.Num_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumAp_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Same lookup-or-create as Num_ApCprbD. The literal must stay equal to the
                    ' Parameters name minus @; otherwise AddJoinCondition with no source clause
                    ' would store a second condition for this column.
                    If _clause.JoinConditions.ContainsKey("NumAp_ApCprbD") Then
                        condition = _clause.JoinConditions("NumAp_ApCprbD")
                    Else
                        condition = New JoinCondition("NumAp_ApCprbD", Parameters.NumAp_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodEmp_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodEmp_ApCprbD") Then
                        condition = _clause.JoinConditions("CodEmp_ApCprbD")
                    Else
                        condition = New JoinCondition("CodEmp_ApCprbD", Parameters.CodEmp_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property NumInscEstab_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumInscEstab_ApCprbD") Then
                        condition = _clause.JoinConditions("NumInscEstab_ApCprbD")
                    Else
                        condition = New JoinCondition("NumInscEstab_ApCprbD", Parameters.NumInscEstab_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property TipoInscEstab_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoInscEstab_ApCprbD") Then
                        condition = _clause.JoinConditions("TipoInscEstab_ApCprbD")
                    Else
                        condition = New JoinCondition("TipoInscEstab_ApCprbD", Parameters.TipoInscEstab_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property RecBruta_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("RecBruta_ApCprbD") Then
                        condition = _clause.JoinConditions("RecBruta_ApCprbD")
                    Else
                        condition = New JoinCondition("RecBruta_ApCprbD", Parameters.RecBruta_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property RecDesonerada_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("RecDesonerada_ApCprbD") Then
                        condition = _clause.JoinConditions("RecDesonerada_ApCprbD")
                    Else
                        condition = New JoinCondition("RecDesonerada_ApCprbD", Parameters.RecDesonerada_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property RecNDesonerada_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("RecNDesonerada_ApCprbD") Then
                        condition = _clause.JoinConditions("RecNDesonerada_ApCprbD")
                    Else
                        condition = New JoinCondition("RecNDesonerada_ApCprbD", Parameters.RecNDesonerada_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Exclucao_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Exclucao_ApCprbD") Then
                        condition = _clause.JoinConditions("Exclucao_ApCprbD")
                    Else
                        condition = New JoinCondition("Exclucao_ApCprbD", Parameters.Exclucao_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property BaseCalculo_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("BaseCalculo_ApCprbD") Then
                        condition = _clause.JoinConditions("BaseCalculo_ApCprbD")
                    Else
                        condition = New JoinCondition("BaseCalculo_ApCprbD", Parameters.BaseCalculo_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Aliquota_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Aliquota_ApCprbD") Then
                        condition = _clause.JoinConditions("Aliquota_ApCprbD")
                    Else
                        condition = New JoinCondition("Aliquota_ApCprbD", Parameters.Aliquota_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property ValorCPRB_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorCPRB_ApCprbD") Then
                        condition = _clause.JoinConditions("ValorCPRB_ApCprbD")
                    Else
                        condition = New JoinCondition("ValorCPRB_ApCprbD", Parameters.ValorCPRB_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodAtividade_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodAtividade_ApCprbD") Then
                        condition = _clause.JoinConditions("CodAtividade_ApCprbD")
                    Else
                        condition = New JoinCondition("CodAtividade_ApCprbD", Parameters.CodAtividade_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Desonerada_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Desonerada_ApCprbD") Then
                        condition = _clause.JoinConditions("Desonerada_ApCprbD")
                    Else
                        condition = New JoinCondition("Desonerada_ApCprbD", Parameters.Desonerada_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property Adicao_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Adicao_ApCprbD") Then
                        condition = _clause.JoinConditions("Adicao_ApCprbD")
                    Else
                        condition = New JoinCondition("Adicao_ApCprbD", Parameters.Adicao_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("GerarRetificacaoReinf_ApCprbD") Then
                        condition = _clause.JoinConditions("GerarRetificacaoReinf_ApCprbD")
                    Else
                        condition = New JoinCondition("GerarRetificacaoReinf_ApCprbD", Parameters.GerarRetificacaoReinf_ApCprbD, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ApuracaoCPRBDetalhe")
                        _clause.AddJoinCondition(condition)
                    End If

                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' Shared with the query's join list through JoinsProxy; every property reads and
            ''' writes its JoinConditions.
            ''' </summary>
            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Per-wrapper caches, one per column. ClearJoinConditions resets them after clearing the
        ''' shared dictionary.
        ''' </summary>
        Private _Num_ApCprbD_J As JoinCondition = Nothing
        Private _NumAp_ApCprbD_J As JoinCondition = Nothing
        Private _CodEmp_ApCprbD_J As JoinCondition = Nothing
        Private _NumInscEstab_ApCprbD_J As JoinCondition = Nothing
        Private _TipoInscEstab_ApCprbD_J As JoinCondition = Nothing
        Private _RecBruta_ApCprbD_J As JoinCondition = Nothing
        Private _RecDesonerada_ApCprbD_J As JoinCondition = Nothing
        Private _RecNDesonerada_ApCprbD_J As JoinCondition = Nothing
        Private _Exclucao_ApCprbD_J As JoinCondition = Nothing
        Private _BaseCalculo_ApCprbD_J As JoinCondition = Nothing
        Private _Aliquota_ApCprbD_J As JoinCondition = Nothing
        Private _ValorCPRB_ApCprbD_J As JoinCondition = Nothing
        Private _CodAtividade_ApCprbD_J As JoinCondition = Nothing
        Private _Desonerada_ApCprbD_J As JoinCondition = Nothing
        Private _Adicao_ApCprbD_J As JoinCondition = Nothing
        Private _GerarRetificacaoReinf_ApCprbD_J As JoinCondition = Nothing
        ''' <summary>
        ''' Set once by the constructor. Result columns, conditions and the tear-off all act on this
        ''' object.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Nothing until TearOff is first read; ClearJoinConditions leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Item returns a new JoinClause on every read, so per-column caches in JoinClause are not
    ''' shared between reads. An unknown alias gives Nothing, which callers must check before
    ''' use.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Conditions and result columns added through the returned wrapper land on the
                    ' JoinParameter stored under JoinedAlias, so they outlive the wrapper itself.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                ' Reached only for an alias the list does not contain; using the result without a
                ' check raises a NullReferenceException.
                Return Nothing
            End Get
        End Property
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row's field through GetField. To tell a
    ''' null apart, use IsColumnNull or the s_ properties, which return an empty string for
    ''' null.
    ''' </summary>
    Public Overridable Property Num_ApCprbD() As Integer
        Get
            ' Each access hands GetField this column's slot in fields together with its
            ' ColumnNames constant; GetInteger then converts whatever GetField returns.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_ApCprbD, ColumnNames.Num_ApCprbD))
        End Get
        Set(ByVal Value As Integer)
            ' An Integer cannot express null, and assigning Nothing here passes 0. To store null,
            ' call SetColumnNull or assign an empty string to s_Num_ApCprbD.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_ApCprbD, ColumnNames.Num_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property NumAp_ApCprbD() As Integer
        Get
            ' An Integer like the key, but the insert writes it as an ordinary column, first in
            ' the VALUES list.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAp_ApCprbD, ColumnNames.NumAp_ApCprbD))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAp_ApCprbD, ColumnNames.NumAp_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short holds -32768 to 32767, matching the SmallInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property CodEmp_ApCprbD() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodEmp_ApCprbD, ColumnNames.CodEmp_ApCprbD))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodEmp_ApCprbD, ColumnNames.CodEmp_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar of size 20. It is the only field ValidaDadosNotNull requires, so a Nothing value on
    ''' an info object stops AddNew, Insert and Alter.
    ''' </summary>
    Public Overridable Property NumInscEstab_ApCprbD() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumInscEstab_ApCprbD, ColumnNames.NumInscEstab_ApCprbD))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumInscEstab_ApCprbD, ColumnNames.NumInscEstab_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, matching the TinyInt parameter; Desonerada_ApCprbD and
    ''' GerarRetificacaoReinf_ApCprbD follow the same pairing.
    ''' </summary>
    Public Overridable Property TipoInscEstab_ApCprbD() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoInscEstab_ApCprbD, ColumnNames.TipoInscEstab_ApCprbD))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoInscEstab_ApCprbD, ColumnNames.TipoInscEstab_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of eight Double columns; each is declared adDouble with precision 18 and scale 6 in
    ''' Parameters and passes through GetDouble and SetDouble.
    ''' </summary>
    Public Overridable Property RecBruta_ApCprbD() As Double
        Get
            ' Double is binary floating point, so a value such as 0.1 is held approximately even
            ' though the parameter declares a scale of 6.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecBruta_ApCprbD, ColumnNames.RecBruta_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecBruta_ApCprbD, ColumnNames.RecBruta_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property RecDesonerada_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecDesonerada_ApCprbD, ColumnNames.RecDesonerada_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecDesonerada_ApCprbD, ColumnNames.RecDesonerada_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property RecNDesonerada_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.RecNDesonerada_ApCprbD, ColumnNames.RecNDesonerada_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.RecNDesonerada_ApCprbD, ColumnNames.RecNDesonerada_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property Exclucao_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Exclucao_ApCprbD, ColumnNames.Exclucao_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Exclucao_ApCprbD, ColumnNames.Exclucao_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property BaseCalculo_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.BaseCalculo_ApCprbD, ColumnNames.BaseCalculo_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.BaseCalculo_ApCprbD, ColumnNames.BaseCalculo_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property Aliquota_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Aliquota_ApCprbD, ColumnNames.Aliquota_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Aliquota_ApCprbD, ColumnNames.Aliquota_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property ValorCPRB_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorCPRB_ApCprbD, ColumnNames.ValorCPRB_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorCPRB_ApCprbD, ColumnNames.ValorCPRB_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar of size 8. It is the only column whose null both AddNew with an info object and
    ''' GetInfoData handle explicitly; every other column is copied through its typed property.
    ''' </summary>
    Public Overridable Property CodAtividade_ApCprbD() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodAtividade_ApCprbD, ColumnNames.CodAtividade_ApCprbD))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodAtividade_ApCprbD, ColumnNames.CodAtividade_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property Desonerada_ApCprbD() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Desonerada_ApCprbD, ColumnNames.Desonerada_ApCprbD))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Desonerada_ApCprbD, ColumnNames.Desonerada_ApCprbD), Value)
        End Set
    End Property

    Public Overridable Property Adicao_ApCprbD() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Adicao_ApCprbD, ColumnNames.Adicao_ApCprbD))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Adicao_ApCprbD, ColumnNames.Adicao_ApCprbD), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last typed property. A new column also needs a ColumnNames constant, a Parameters entry,
    ''' a MyFields slot, a COM property and a line in CreateParameters placed before the key.
    ''' </summary>
    Public Overridable Property GerarRetificacaoReinf_ApCprbD() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.GerarRetificacaoReinf_ApCprbD, ColumnNames.GerarRetificacaoReinf_ApCprbD))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.GerarRetificacaoReinf_ApCprbD, ColumnNames.GerarRetificacaoReinf_ApCprbD), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of each column. A null column reads as an empty string. Assigning an empty
    ''' string sets the column null instead of converting the text. Any other text goes through
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_Num_ApCprbD() As String
        Get
            ' The null check comes first, so GetIntegerAsString runs only on a non-null field.
            ' Worked case: a null column reads as an empty string, which the setter below turns
            ' back into null, so the round trip keeps the null.
            If Me.IsColumnNull(ColumnNames.Num_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_ApCprbD, ColumnNames.Num_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also makes
            ' the column null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_ApCprbD)
            Else
                ' Non-empty text is converted by SetIntegerAsString and stored through the typed
                ' setter, so the string and typed paths end in the same field.
                Me.Num_ApCprbD = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAp_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAp_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAp_ApCprbD, ColumnNames.NumAp_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumAp_ApCprbD)
            Else
                Me.NumAp_ApCprbD = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEmp_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodEmp_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodEmp_ApCprbD, ColumnNames.CodEmp_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodEmp_ApCprbD)
            Else
                Me.CodEmp_ApCprbD = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumInscEstab_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumInscEstab_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumInscEstab_ApCprbD, ColumnNames.NumInscEstab_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumInscEstab_ApCprbD)
            Else
                ' Worked case: assigning an empty string to s_NumInscEstab_ApCprbD makes the
                ' column null, while assigning it to NumInscEstab_ApCprbD goes through SetString,
                ' so the string view cannot store empty text.
                Me.NumInscEstab_ApCprbD = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoInscEstab_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoInscEstab_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoInscEstab_ApCprbD, ColumnNames.TipoInscEstab_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoInscEstab_ApCprbD)
            Else
                Me.TipoInscEstab_ApCprbD = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RecBruta_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.RecBruta_ApCprbD) Then
                Return String.Empty
            Else
                ' The text comes from GetDoubleAsString; this class does no rounding to the
                ' declared scale of 6.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecBruta_ApCprbD, ColumnNames.RecBruta_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RecBruta_ApCprbD)
            Else
                ' SetDoubleAsString converts the text before the typed setter stores it, so the
                ' parsing rules are those of the base helper, not of this property.
                Me.RecBruta_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RecDesonerada_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.RecDesonerada_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecDesonerada_ApCprbD, ColumnNames.RecDesonerada_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RecDesonerada_ApCprbD)
            Else
                Me.RecDesonerada_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RecNDesonerada_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.RecNDesonerada_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.RecNDesonerada_ApCprbD, ColumnNames.RecNDesonerada_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RecNDesonerada_ApCprbD)
            Else
                Me.RecNDesonerada_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Exclucao_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.Exclucao_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Exclucao_ApCprbD, ColumnNames.Exclucao_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Exclucao_ApCprbD)
            Else
                Me.Exclucao_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BaseCalculo_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.BaseCalculo_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.BaseCalculo_ApCprbD, ColumnNames.BaseCalculo_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.BaseCalculo_ApCprbD)
            Else
                Me.BaseCalculo_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Aliquota_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.Aliquota_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Aliquota_ApCprbD, ColumnNames.Aliquota_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Aliquota_ApCprbD)
            Else
                Me.Aliquota_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorCPRB_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorCPRB_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorCPRB_ApCprbD, ColumnNames.ValorCPRB_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ValorCPRB_ApCprbD)
            Else
                Me.ValorCPRB_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAtividade_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodAtividade_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodAtividade_ApCprbD, ColumnNames.CodAtividade_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodAtividade_ApCprbD)
            Else
                ' Same rule as NumInscEstab: an empty string becomes a null, which GetInfoData
                ' then leaves unassigned on the info object.
                Me.CodAtividade_ApCprbD = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Desonerada_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.Desonerada_ApCprbD) Then
                Return String.Empty
            Else
                ' Same Byte pattern as TipoInscEstab_ApCprbD: null reads as an empty string, and
                ' anything else goes through GetByteAsString.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Desonerada_ApCprbD, ColumnNames.Desonerada_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Desonerada_ApCprbD)
            Else
                Me.Desonerada_ApCprbD = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Adicao_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.Adicao_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Adicao_ApCprbD, ColumnNames.Adicao_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Adicao_ApCprbD)
            Else
                Me.Adicao_ApCprbD = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarRetificacaoReinf_ApCprbD() As String
        Get
            If Me.IsColumnNull(ColumnNames.GerarRetificacaoReinf_ApCprbD) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.GerarRetificacaoReinf_ApCprbD, ColumnNames.GerarRetificacaoReinf_ApCprbD))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.GerarRetificacaoReinf_ApCprbD)
            Else
                Me.GerarRetificacaoReinf_ApCprbD = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' One WhereClause per entity, created on first read. Its cached parameters persist until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Created on first read with this entity, so every later read returns the same clause
            ' and the same per-column caches.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' One AggregateClause per entity, created on first read. Its cached parameters persist
    ''' until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read and never reassigned afterward, because WhereClauseReset
    ''' empties the clause rather than replacing it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Same lifetime as _whereClause; AggregateClauseReset empties that clause in place.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Fill Methods"

    ''' <summary>
    ''' Only calls the base. The overload taking an info object is the one that fills the new
    ''' row.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' Delegates to the base only; field values are left to the caller or to the overload
        ' taking an info object.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. paramList stays Nothing because the statement has no
    ''' parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing

        ' Worked case: with QuerySource ApuracaoCPRBDetalhe the text is SELECT * FROM
        ' ApuracaoCPRBDetalhe. The Boolean comes straight from LoadFromSql, and no Where,
        ' Aggregate or Joins state goes into this text.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Loads the one row whose key equals Num_ApCprbD and returns the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_ApCprbD As Integer) As Boolean

        ' Holds one entry keyed by a new ADO parameter for the key column, with the requested
        ' value; both the declaration text and LoadFromSql receive this list.
        Dim paramList As ListDictionary = New ListDictionary()
        ' Still empty when strsql is built below, so that first concatenation ends in " WHERE
        ' " with nothing after it. The key condition is added only in the final call.
        Dim wherePrimaryKey As String = ""

        paramList.Add(Parameters.Num_ApCprbD, Num_ApCprbD)


        ' The declaration text built from paramList comes first, and the SELECT is appended to
        ' it. GetDeleteCommand uses the same layout.
        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        strsql = strsql & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & wherePrimaryKey

        ' Read only now, after strsql already ends in " WHERE ". The next line appends it,
        ' giving the SELECT followed by the key condition.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strsql & wherePrimaryKey, paramList, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The Static local gives one column-names object per entity instance, made on the first
    ''' call and reused after.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoCPRBDetalheColumnNames
        Static cl As ApuracaoCPRBDetalheColumnNames
        If cl Is Nothing Then
            cl = New ApuracaoCPRBDetalheColumnNames()
        End If
        Return cl
    End Function


#End Region

#Region "Parameters"
    ''' <summary>
    ''' The factory is called on every read of these properties. Names carry the "@" prefix,
    ''' which the insert and join code strip to get column names. Money columns are declared
    ''' adDouble with precision 18 and scale 6. The two VarChar columns are declared with sizes
    ''' 20 and 8.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_ApCprbD() As UAUADODB.Parameter
            Get
                ' Int with size 0. The name keeps its @, which the insert, join and tear-off code
                ' strip or compare against.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ApCprbD", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAp_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAp_ApCprbD", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_ApCprbD", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumInscEstab_ApCprbD() As UAUADODB.Parameter
            Get
                ' Declared VarChar with size 20.
                Return UAUADODBUtil.CriaADODBAParameter("@NumInscEstab_ApCprbD", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property TipoInscEstab_ApCprbD() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, paired with the Byte properties; Desonerada_ApCprbD and
                ' GerarRetificacaoReinf_ApCprbD use the same declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoInscEstab_ApCprbD", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RecBruta_ApCprbD() As UAUADODB.Parameter
            Get
                ' Precision 18 with scale 6 allows 12 digits before the point and 6 after,
                ' e.g. 123456789012.123456.
                Return UAUADODBUtil.CriaADODBAParameter("@RecBruta_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property RecDesonerada_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RecDesonerada_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property RecNDesonerada_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RecNDesonerada_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Exclucao_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Exclucao_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property BaseCalculo_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BaseCalculo_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Aliquota_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Aliquota_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property ValorCPRB_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorCPRB_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CodAtividade_ApCprbD() As UAUADODB.Parameter
            Get
                ' Declared VarChar with size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@CodAtividade_ApCprbD", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Desonerada_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Desonerada_ApCprbD", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Adicao_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adicao_ApCprbD", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property GerarRetificacaoReinf_ApCprbD() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarRetificacaoReinf_ApCprbD", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constants equal to the table's column names. They are used for field lookup and null
    ''' checks, so they must match the database exactly.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Used by the typed properties, IsColumnNull and SetColumnNull, and the WHERE and
        ''' aggregate tear-offs; the join tear-off uses matching string literals instead.
        ''' </summary>
        Public Const Num_ApCprbD As String = "Num_ApCprbD"
        Public Const NumAp_ApCprbD As String = "NumAp_ApCprbD"
        Public Const CodEmp_ApCprbD As String = "CodEmp_ApCprbD"
        Public Const NumInscEstab_ApCprbD As String = "NumInscEstab_ApCprbD"
        Public Const TipoInscEstab_ApCprbD As String = "TipoInscEstab_ApCprbD"
        Public Const RecBruta_ApCprbD As String = "RecBruta_ApCprbD"
        Public Const RecDesonerada_ApCprbD As String = "RecDesonerada_ApCprbD"
        Public Const RecNDesonerada_ApCprbD As String = "RecNDesonerada_ApCprbD"
        Public Const Exclucao_ApCprbD As String = "Exclucao_ApCprbD"
        Public Const BaseCalculo_ApCprbD As String = "BaseCalculo_ApCprbD"
        Public Const Aliquota_ApCprbD As String = "Aliquota_ApCprbD"
        Public Const ValorCPRB_ApCprbD As String = "ValorCPRB_ApCprbD"
        Public Const CodAtividade_ApCprbD As String = "CodAtividade_ApCprbD"
        Public Const Desonerada_ApCprbD As String = "Desonerada_ApCprbD"
        Public Const Adicao_ApCprbD As String = "Adicao_ApCprbD"
        ''' <summary>
        ''' The last of the 16 constants. Their order here follows the typed properties, not
        ''' CreateParameters, where the key comes last.
        ''' </summary>
        Public Const GerarRetificacaoReinf_ApCprbD As String = "GerarRetificacaoReinf_ApCprbD"

    End Class

    ''' <summary>
    ''' COM-visible copy of ColumnNames, reached through ColumnNamesCOM. Every string must stay
    ''' identical to the matching constant.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ApuracaoCPRBDetalheColumnNames

        Public ReadOnly Property Num_ApCprbD() As String
            Get
                ' Same text as ColumnNames.Num_ApCprbD. The COM class returns literals rather than
                ' the constants, so a renamed column must change in both places.
                Return "Num_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property NumAp_ApCprbD() As String
            Get
                Return "NumAp_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property CodEmp_ApCprbD() As String
            Get
                Return "CodEmp_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property NumInscEstab_ApCprbD() As String
            Get
                Return "NumInscEstab_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property TipoInscEstab_ApCprbD() As String
            Get
                Return "TipoInscEstab_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property RecBruta_ApCprbD() As String
            Get
                Return "RecBruta_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property RecDesonerada_ApCprbD() As String
            Get
                Return "RecDesonerada_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property RecNDesonerada_ApCprbD() As String
            Get
                Return "RecNDesonerada_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property Exclucao_ApCprbD() As String
            Get
                Return "Exclucao_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_ApCprbD() As String
            Get
                Return "BaseCalculo_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property Aliquota_ApCprbD() As String
            Get
                Return "Aliquota_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property ValorCPRB_ApCprbD() As String
            Get
                Return "ValorCPRB_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property CodAtividade_ApCprbD() As String
            Get
                Return "CodAtividade_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property Desonerada_ApCprbD() As String
            Get
                Return "Desonerada_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property Adicao_ApCprbD() As String
            Get
                Return "Adicao_ApCprbD"
            End Get
        End Property

        Public ReadOnly Property GerarRetificacaoReinf_ApCprbD() As String
            Get
                Return "GerarRetificacaoReinf_ApCprbD"
            End Get
        End Property

    End Class

#End Region

#Region "Fields"


    ''' <summary>
    ''' One slot per column. Each typed property passes its slot and the column name to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ApCprbD As UAUADODB.Field
        Public Property NumAp_ApCprbD As UAUADODB.Field
        Public Property CodEmp_ApCprbD As UAUADODB.Field
        Public Property NumInscEstab_ApCprbD As UAUADODB.Field
        Public Property TipoInscEstab_ApCprbD As UAUADODB.Field
        Public Property RecBruta_ApCprbD As UAUADODB.Field
        Public Property RecDesonerada_ApCprbD As UAUADODB.Field
        Public Property RecNDesonerada_ApCprbD As UAUADODB.Field
        Public Property Exclucao_ApCprbD As UAUADODB.Field
        Public Property BaseCalculo_ApCprbD As UAUADODB.Field
        Public Property Aliquota_ApCprbD As UAUADODB.Field
        Public Property ValorCPRB_ApCprbD As UAUADODB.Field
        Public Property CodAtividade_ApCprbD As UAUADODB.Field
        Public Property Desonerada_ApCprbD As UAUADODB.Field
        Public Property Adicao_ApCprbD As UAUADODB.Field
        ''' <summary>
        ''' Each typed property passes its own slot to GetField, so the order of these slots has no
        ''' effect.
        ''' </summary>
        Public Property GerarRetificacaoReinf_ApCprbD As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Created with the entity, so each entity instance has its own set of field slots.
    ''' </summary>
    Private fields As New MyFields()
#End Region

#Region "Sql Insert, Update and Delete Commands"

    ''' <summary>
    ''' Builds the INSERT for a new row. Num_ApCprbD is left out of the column list because it
    ''' is the identity column. Its parameter becomes an output that receives SCOPE_IDENTITY()
    ''' in the same batch, so the new key comes back without a second query.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command on every call, so parameters and text never carry over from an earlier
        ' insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim ParametersName As StringBuilder = New StringBuilder
        Dim ParametersValue As StringBuilder = New StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Fills the 16 parameters with the key last; the loop below reads them in that order to
        ' build the column list.
        CreateParameters(cmd)
        ' The insert text uses positional "?" markers, so values bind in the order
        ' CreateParameters appended them. Each non-key parameter adds one column name and one
        ' marker here, in that same order, so names and values line up.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Skipping the key gives 15 names and 15 markers. Those match the 15 parameters
            ' that come before the key in the collection.
            If p.Name <> Parameters.Num_ApCprbD.Name Then
                ' Worked case: @NumAp_ApCprbD becomes [NumAp_ApCprbD], in the name list and one ?
                ' in the value list, so the n-th name and the n-th marker refer to the n-th
                ' parameter.
                ParametersName.Append("[")
                ParametersName.Append(p.Name.Replace("@", ""))
                ParametersName.Append("],")

                ParametersValue.Append("?,")
            End If
        Next
        '
        ' check para chave do tipo identity
        '
        Dim pIdentity As UAUADODB.Parameter = New UAUADODB.Parameter()

        ' This must be an output parameter so the value set by the trailing SELECT comes back
        ' on the command. As an input it would only send whatever the key field already holds.
        cmd.Parameters(Parameters.Num_ApCprbD.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma left by the loop:
        ' "[NumAp_ApCprbD],[CodEmp_ApCprbD]," becomes "[NumAp_ApCprbD],[CodEmp_ApCprbD]".
        ' Neither builder is ever empty, because CreateParameters always adds 15 non-key
        ' parameters. SCOPE_IDENTITY() returns the identity made in the current scope, so
        ' identities created by triggers elsewhere do not end up in the key.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                        Me.QuerySource, _
                                        ParametersName.ToString(0, ParametersName.Length - 1), _
                                        ParametersValue.ToString(0, ParametersValue.Length - 1), _
                                        "?")

        ' The command carries 16 parameters and 16 markers: 15 in VALUES and one in the SELECT,
        ' which binds to the key parameter appended last.
        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same parameter set as the insert, key included, and lets the base class build
    ''' the UPDATE text from it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built fresh on each call like the insert; the key stays an input parameter here, since
        ' only the insert changes its direction.
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Same helper as the insert, so the update and the insert carry identical parameter sets
        ' in identical order.
        CreateParameters(cmd)

        ' GetSQLUpdate receives all 16 parameters, key included, and returns the whole UPDATE
        ' text.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter, so a delete needs nothing on the row but Num_ApCprbD.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim ParametersName As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The key is the only parameter, so the declaration text and the WHERE condition below
        ' depend on Num_ApCprbD alone.
        cmd.Parameters.Append(Parameters.Num_ApCprbD)

        ' The declaration text built from the command's parameters comes first, then the
        ' DELETE with the key condition is appended.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column parameter, with the key last. The insert text binds by position, so
    ''' it depends on this order. The update command is built from the same set.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' This order fixes the insert's column order: NumAp_ApCprbD is first and fills the first ?
        ' of VALUES, GerarRetificacaoReinf_ApCprbD is fifteenth and fills the last. A new column's
        ' parameter goes before the key line.
        cmd.Parameters.Append(Parameters.NumAp_ApCprbD)
        cmd.Parameters.Append(Parameters.CodEmp_ApCprbD)
        cmd.Parameters.Append(Parameters.NumInscEstab_ApCprbD)
        cmd.Parameters.Append(Parameters.TipoInscEstab_ApCprbD)
        cmd.Parameters.Append(Parameters.RecBruta_ApCprbD)
        cmd.Parameters.Append(Parameters.RecDesonerada_ApCprbD)
        cmd.Parameters.Append(Parameters.RecNDesonerada_ApCprbD)
        cmd.Parameters.Append(Parameters.Exclucao_ApCprbD)
        cmd.Parameters.Append(Parameters.BaseCalculo_ApCprbD)
        cmd.Parameters.Append(Parameters.Aliquota_ApCprbD)
        cmd.Parameters.Append(Parameters.ValorCPRB_ApCprbD)
        cmd.Parameters.Append(Parameters.CodAtividade_ApCprbD)
        cmd.Parameters.Append(Parameters.Desonerada_ApCprbD)
        cmd.Parameters.Append(Parameters.Adicao_ApCprbD)
        cmd.Parameters.Append(Parameters.GerarRetificacaoReinf_ApCprbD)
        ' Must stay the last parameter. The final "?" of the insert text, the one in the
        ' SELECT after the INSERT, binds to whatever parameter sits last in the collection.
        cmd.Parameters.Append(Parameters.Num_ApCprbD)
    End Sub


#End Region

#Region "Helper Methods"

    ''' <summary>
    ''' The single key column. It must stay the same column the insert treats as identity and
    ''' the delete binds as its only parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The text equals ColumnNames.Num_ApCprbD; the insert and the delete refer to the same
        ' column through Parameters.Num_ApCprbD.
        Return New String() {"Num_ApCprbD"}
    End Function

    ''' <summary>
    ''' Num_ApCprbD is both the primary key and the identity. That is why the insert leaves it
    ''' out of the column list and reads it back through an output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' GetInsertCommand names Num_ApCprbD as the identity directly and does not call this
        ' method, so the two must change together.
        Return "Num_ApCprbD"
    End Function

    ''' <summary>
    ''' Puts the cursor on the zero-based row Index by rewinding and stepping forward, so the
    ''' cost grows with Index. Index 2 on a five-row set rewinds and moves twice, landing on the
    ''' third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or beyond RowCount makes RowCount - 1 moves from the first row, ending
        ' on the last row. With RowCount 3 and Index 7, that is two moves.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' For RowCount 3 the loop runs for i = 0 and 1, two moves. With RowCount 1 or 0 the
            ' upper bound is below zero, the loop does not run and the cursor stays where Rewind
            ' left it; an empty set lands here even for Index 0.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        ' Zero and negative indexes both stay on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()
        ' Index moves from the first row: Index 1 makes one move to the second row, and Index 4 on
        ' a five-row set makes four and reaches the last.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#Region "Joins"


    ''' <summary>
    ''' The proxy is created and passed to Query.SetJoins only on the first read. Every later
    ''' read returns that same object.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The null check means SetJoins is called once per entity; a later read cannot replace
            ' the proxy the query already holds.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Joins is first read and never reassigned afterward.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#End Region
#End Region

#Region "Métodos de Acesso a dados"

    ''' <summary>
    ''' Single entry point for the checks run by AddNew, Insert and Alter. A failure comes back
    ''' as the exception raised in ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo)

        Try
            ValidaDadosNotNull(objApuracaoCPRBDetalheInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_ApCprbD As Integer)

    End Sub

    ''' <summary>
    ''' Only NumInscEstab_ApCprbD is required. A Nothing value adds its name to the list, but an
    ''' empty string passes. Each name in the message is followed by a comma, e.g.
    ''' "NumInscEstab_ApCprbD,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo)

        ' Collects the names of missing required fields; an empty string at the end means all are
        ' present.
        Dim m_Errors As String = ""

        Try
            If objApuracaoCPRBDetalheInfo.NumInscEstab_ApCprbD Is Nothing Then m_Errors &= "NumInscEstab_ApCprbD,"

            ' An empty list means every required field is present and nothing is thrown.
            If m_Errors <> "" Then
                Throw New ExceptionValoresInvalidos("", m_Errors)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies an info object into a row. If rows are loaded and one has the same key, that row
    ''' is overwritten; otherwise a new row is added. Num_ApCprbD is never copied from the info
    ''' object, so a found row keeps its key and an added row gets none from it.
    ''' </summary>
    Public Overloads Sub AddNew(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo)


        Try
            ' Validation runs before any row is added or picked. A failed check leaves the
            ' loaded set and the cursor as they were.
            ValidaDados(objApuracaoCPRBDetalheInfo)

            '' verifica por chave primaria. Se existe carrega, se nao cria novo
            If RowCount <> 0 Then
                ' Only tried when rows are loaded. EOF afterwards means no loaded row has this
                ' key, and a new row is added. An empty set always gets a new row.
                FindByPrimaryKey(objApuracaoCPRBDetalheInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' From here on the fields are written into whichever row is current: the one
            ' found, or the one just added.
            Me.NumAp_ApCprbD = objApuracaoCPRBDetalheInfo.NumAp_ApCprbD
            Me.CodEmp_ApCprbD = objApuracaoCPRBDetalheInfo.CodEmp_ApCprbD
            ' ValidaDados has already checked this for Nothing, so the assignment receives a
            ' string, possibly an empty one.
            Me.NumInscEstab_ApCprbD = objApuracaoCPRBDetalheInfo.NumInscEstab_ApCprbD
            Me.TipoInscEstab_ApCprbD = objApuracaoCPRBDetalheInfo.TipoInscEstab_ApCprbD
            Me.RecBruta_ApCprbD = objApuracaoCPRBDetalheInfo.RecBruta_ApCprbD
            Me.RecDesonerada_ApCprbD = objApuracaoCPRBDetalheInfo.RecDesonerada_ApCprbD
            Me.RecNDesonerada_ApCprbD = objApuracaoCPRBDetalheInfo.RecNDesonerada_ApCprbD
            Me.Exclucao_ApCprbD = objApuracaoCPRBDetalheInfo.Exclucao_ApCprbD
            Me.BaseCalculo_ApCprbD = objApuracaoCPRBDetalheInfo.BaseCalculo_ApCprbD
            Me.Aliquota_ApCprbD = objApuracaoCPRBDetalheInfo.Aliquota_ApCprbD
            Me.ValorCPRB_ApCprbD = objApuracaoCPRBDetalheInfo.ValorCPRB_ApCprbD
            ' A null CodAtividade on the source is written as a column null rather than read
            ' through the string property, so the null is kept.
            If objApuracaoCPRBDetalheInfo.IsColumnNull(objApuracaoCPRBDetalheInfo.ColumnNames().CodAtividade_ApCprbD) Then
                ' ColumnNames() is called on the info object, so the name comes from the info
                ' type's own list; it must equal ColumnNames.CodAtividade_ApCprbD for the null to
                ' land on the right column.
                Me.SetColumnNull(objApuracaoCPRBDetalheInfo.ColumnNames().CodAtividade_ApCprbD)
            Else
                Me.CodAtividade_ApCprbD = objApuracaoCPRBDetalheInfo.CodAtividade_ApCprbD
            End If
            Me.Desonerada_ApCprbD = objApuracaoCPRBDetalheInfo.Desonerada_ApCprbD
            Me.Adicao_ApCprbD = objApuracaoCPRBDetalheInfo.Adicao_ApCprbD
            Me.GerarRetificacaoReinf_ApCprbD = objApuracaoCPRBDetalheInfo.GerarRetificacaoReinf_ApCprbD

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns Num_ApCprbD as it stands on the
    ''' info object afterwards. The insert command reads the new identity into its Num_ApCprbD
    ''' output parameter.
    ''' </summary>
    Public Function Insert(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo) As Integer

        Try
            ValidaDados(objApuracaoCPRBDetalheInfo)

            MyBase.Insert(objApuracaoCPRBDetalheInfo)

            ' Read after the base call, so the caller gets whatever Num_ApCprbD the info object
            ' holds once MyBase.Insert returns.
            Return objApuracaoCPRBDetalheInfo.Num_ApCprbD
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same check as Insert and AddNew before the base update. Nothing is sent if
    ''' NumInscEstab_ApCprbD is Nothing.
    ''' </summary>
    Public Sub Alter(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo)

        Try
            ValidaDados(objApuracaoCPRBDetalheInfo)

            MyBase.Alter(objApuracaoCPRBDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an info object and hands it to the other overload. The delete command
    ''' binds nothing but Num_ApCprbD.
    ''' </summary>
    Public Sub Delete(Num_ApCprbD As Integer)

        Try
            ValidaDELETE(Num_ApCprbD)

            ' Only the key is set and every other field keeps the info type's default, which is
            ' enough because the delete command binds Num_ApCprbD alone.
            Dim objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo = New ApuracaoCPRBDetalheInfo

            objApuracaoCPRBDetalheInfo.Num_ApCprbD = Num_ApCprbD

            ' Hands the built object to the info overload, which deletes in the database and then
            ' in the loaded rows.
            Delete(objApuracaoCPRBDetalheInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base class. If rows are loaded, it then
    ''' removes the matching loaded row too, so the set in memory no longer shows it.
    ''' </summary>
    Public Sub Delete(objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo)

        Dim objApuracaoCPRBDetalhe As New ApuracaoCPRBDetalhe
        Try
            ' ValidaDELETE is called with the key before anything is deleted.
            ValidaDELETE(objApuracaoCPRBDetalheInfo.Num_ApCprbD)

            ' The database delete runs before any loaded row is searched; if this call throws, the
            ' search below never runs and the loaded rows and cursor are left as they were.
            MyBase.Delete(objApuracaoCPRBDetalheInfo)

            ''
            '' verifica se o objApuracaoCPRBDetalheInfo existe na base
            ''
            If (RowCount <> 0) Then

                ' The search below moves the cursor. Saving position and filter here, and
                ' restoring them after, keeps the caller where it was, whether or not a row is
                ' found.
                ArmazenarPosicaoEFiltro()
                ' This search object carries only the key, so the match depends on Num_ApCprbD
                ' alone.
                Dim myApuracaoCPRBDetalheInfo As New ApuracaoCPRBDetalheInfo

                myApuracaoCPRBDetalheInfo.Num_ApCprbD = objApuracaoCPRBDetalheInfo.Num_ApCprbD

                ' FindByPrimaryKey moves the cursor, which is why position and filter were stored
                ' just before; a match leaves the cursor on the row to remove.
                FindByPrimaryKey(myApuracaoCPRBDetalheInfo)

                ' EOF here means no loaded row has this key, for example when it was never
                ' loaded. In that case only the database delete happened.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the accept to the row just
                    ' found; other loaded rows are not touched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a row was found; an exception between the save and this line
                ' skips it, since the Catch only rethrows.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF
    ''' is True, the object is returned with its defaults and nothing is thrown.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoCPRBDetalheInfo

        ' A fresh info object on every call, filled below only when a current row exists.
        Dim objApuracaoCPRBDetalheInfo As ApuracaoCPRBDetalheInfo = New ApuracaoCPRBDetalheInfo()

        ' OrElse checks EOF first and skips BOF when EOF is True; either flag means there is no
        ' current row to read.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' Unlike AddNew with an info object, the key is copied here, so the returned object
            ' can be passed straight to Delete.
            objApuracaoCPRBDetalheInfo.Num_ApCprbD = Me.Num_ApCprbD
            objApuracaoCPRBDetalheInfo.NumAp_ApCprbD = Me.NumAp_ApCprbD
            objApuracaoCPRBDetalheInfo.CodEmp_ApCprbD = Me.CodEmp_ApCprbD
            objApuracaoCPRBDetalheInfo.NumInscEstab_ApCprbD = Me.NumInscEstab_ApCprbD
            objApuracaoCPRBDetalheInfo.TipoInscEstab_ApCprbD = Me.TipoInscEstab_ApCprbD
            objApuracaoCPRBDetalheInfo.RecBruta_ApCprbD = Me.RecBruta_ApCprbD
            objApuracaoCPRBDetalheInfo.RecDesonerada_ApCprbD = Me.RecDesonerada_ApCprbD
            objApuracaoCPRBDetalheInfo.RecNDesonerada_ApCprbD = Me.RecNDesonerada_ApCprbD
            objApuracaoCPRBDetalheInfo.Exclucao_ApCprbD = Me.Exclucao_ApCprbD
            objApuracaoCPRBDetalheInfo.BaseCalculo_ApCprbD = Me.BaseCalculo_ApCprbD
            objApuracaoCPRBDetalheInfo.Aliquota_ApCprbD = Me.Aliquota_ApCprbD
            objApuracaoCPRBDetalheInfo.ValorCPRB_ApCprbD = Me.ValorCPRB_ApCprbD
            ' When CodAtividade is null, the info object's CodAtividade is never assigned.
            If Not Me.IsColumnNull(ColumnNames.CodAtividade_ApCprbD) Then
                objApuracaoCPRBDetalheInfo.CodAtividade_ApCprbD = Me.CodAtividade_ApCprbD
            End If
            objApuracaoCPRBDetalheInfo.Desonerada_ApCprbD = Me.Desonerada_ApCprbD
            objApuracaoCPRBDetalheInfo.Adicao_ApCprbD = Me.Adicao_ApCprbD
            objApuracaoCPRBDetalheInfo.GerarRetificacaoReinf_ApCprbD = Me.GerarRetificacaoReinf_ApCprbD
        End If

        ' Returned even with no current row, and the defaults are not flagged in any way; callers
        ' that need a real row must check EOF or BOF themselves.
        Return objApuracaoCPRBDetalheInfo
    End Function
#End Region


End Class
