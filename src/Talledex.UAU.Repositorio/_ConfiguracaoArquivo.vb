' Maps the ConfiguracaoArquivo table onto an ADO-backed SqlClientEntity. Typed and string
' properties read and write the current row, and the generated INSERT, UPDATE and DELETE commands
' carry those values back, with Id_cfga as the identity key read back through SCOPE_IDENTITY.
' Queries are built through three nested helpers that share the entity's Query object: Where and
' Aggregate register parameters on it, and Joins hands out JoinClause wrappers over the
' JoinParameter entries it holds. The info-based methods validate a ConfiguracaoArquivoInfo before
' calling the base Insert, Alter or Delete, and AddNew and Delete keep already loaded rows in step
' by finding the row by key.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Talledex.UAU.Enumeradores

Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so instances come from a derived class. Every member here relies on the
''' base entity's cursor (RowCount, DefaultView, Rewind, MoveNext) to decide which loaded row the
''' properties read and write.
''' </summary>
Public MustInherit Class _ConfiguracaoArquivo
    Inherits SqlClientEntity

    ''' <summary>
    ''' The constructor must set QuerySource before anything else runs. Every SQL string built below
    ''' and every where-parameter registration uses it as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ConfiguracaoArquivo"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The AddNew(info) overload further down calls MyBase.AddNew
    ''' directly, so changing this override does not affect that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a plain SELECT *. No parameters are needed, so Nothing is passed, and
    ''' the table name is not bracketed here, unlike in the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose identity equals Id_cfga. The parameter list and the SQL text are
    ''' built separately and both handed to LoadFromSql, so the parameter added here must match what
    ''' GetWherePrimaryKey refers to.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Id_cfga As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""
        ' The key goes into the list under the Parameters.Id_cfga definition (an Int named
        ' "@Id_cfga"), the same definition the delete command uses.
        parametros.Add(Parameters.Id_cfga, Id_cfga)
        ' Whatever CriaDeclaracaoParametros returns for the list forms the start of the command
        ' text, and the SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty at this point, so this yields text ending in "WHERE ". The real
        ' condition is fetched on the next line and appended when the call is made.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        ' The condition comes from the base class and is built around the key returned by
        ' GetPrimaryKeyFields, which is Id_cfga alone.
        sqlWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Holds one lazily created WhereParameter per column for the entity it was built with. Reading
    ''' a column property registers an equality condition on that entity's Query, and reading it
    ''' again reuses the cached one, so each column is added at most once until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and kept for the lifetime of this clause, so all the cached
        ''' column properties below share one tear-off bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties on WhereClause, every read of a property here builds a new
        ''' WhereParameter and registers it on the Query. Reading the same column twice therefore
        ''' adds two conditions for that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Equal is only the operand given to the constructor. The new parameter is registered
            ''' under the entity's QuerySource before it is returned, so changes made to the
            ''' returned object apply to the registered condition.
            ''' </summary>
            Public ReadOnly Property Id_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_cfga, Parameters.Id_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_cfga, Parameters.Descricao_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEstrutura_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEstrutura_cfga, Parameters.TipoEstrutura_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoArquivo_cfga, Parameters.TipoArquivo_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaControle_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizaControle_cfga, Parameters.UtilizaControle_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cfga() As WhereParameter
                Get
                    ' Pairs the column with the Text-typed Valor_cfga parameter definition, built
                    ' with size Int32.MaxValue.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_cfga, Parameters.Valor_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cfga, Parameters.DataCad_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cfga, Parameters.UsrCad_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_cfga, Parameters.DataAlt_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_cfga, Parameters.UsrAlt_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_cfga, Parameters.Banco_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ativo_cfga() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ativo_cfga, Parameters.Ativo_cfga, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning WhereClause. It gives access to the entity's Query and QuerySource
            ''' through the clause's private _entity field, which a nested class may read.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' On first read this calls the tear-off, which registers the condition on the Query. Later
        ''' reads return the same object without adding another condition.
        ''' </summary>
        Public ReadOnly Property Id_cfga() As WhereParameter
            Get
                If _Id_cfga_W Is Nothing Then
                    _Id_cfga_W = TearOff.Id_cfga
                End If
                Return _Id_cfga_W
            End Get
        End Property

        Public ReadOnly Property Descricao_cfga() As WhereParameter
            Get
                If _Descricao_cfga_W Is Nothing Then
                    _Descricao_cfga_W = TearOff.Descricao_cfga
                End If
                Return _Descricao_cfga_W
            End Get
        End Property

        Public ReadOnly Property TipoEstrutura_cfga() As WhereParameter
            Get
                If _TipoEstrutura_cfga_W Is Nothing Then
                    _TipoEstrutura_cfga_W = TearOff.TipoEstrutura_cfga
                End If
                Return _TipoEstrutura_cfga_W
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_cfga() As WhereParameter
            Get
                If _TipoArquivo_cfga_W Is Nothing Then
                    _TipoArquivo_cfga_W = TearOff.TipoArquivo_cfga
                End If
                Return _TipoArquivo_cfga_W
            End Get
        End Property

        Public ReadOnly Property UtilizaControle_cfga() As WhereParameter
            Get
                If _UtilizaControle_cfga_W Is Nothing Then
                    _UtilizaControle_cfga_W = TearOff.UtilizaControle_cfga
                End If
                Return _UtilizaControle_cfga_W
            End Get
        End Property

        Public ReadOnly Property Valor_cfga() As WhereParameter
            Get
                If _Valor_cfga_W Is Nothing Then
                    _Valor_cfga_W = TearOff.Valor_cfga
                End If
                Return _Valor_cfga_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cfga() As WhereParameter
            Get
                If _DataCad_cfga_W Is Nothing Then
                    _DataCad_cfga_W = TearOff.DataCad_cfga
                End If
                Return _DataCad_cfga_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cfga() As WhereParameter
            Get
                If _UsrCad_cfga_W Is Nothing Then
                    _UsrCad_cfga_W = TearOff.UsrCad_cfga
                End If
                Return _UsrCad_cfga_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cfga() As WhereParameter
            Get
                If _DataAlt_cfga_W Is Nothing Then
                    _DataAlt_cfga_W = TearOff.DataAlt_cfga
                End If
                Return _DataAlt_cfga_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cfga() As WhereParameter
            Get
                If _UsrAlt_cfga_W Is Nothing Then
                    _UsrAlt_cfga_W = TearOff.UsrAlt_cfga
                End If
                Return _UsrAlt_cfga_W
            End Get
        End Property

        Public ReadOnly Property Banco_cfga() As WhereParameter
            Get
                If _Banco_cfga_W Is Nothing Then
                    _Banco_cfga_W = TearOff.Banco_cfga
                End If
                Return _Banco_cfga_W
            End Get
        End Property

        Public ReadOnly Property Ativo_cfga() As WhereParameter
            Get
                If _Ativo_cfga_W Is Nothing Then
                    _Ativo_cfga_W = TearOff.Ativo_cfga
                End If
                Return _Ativo_cfga_W
            End Get
        End Property

        ''' <summary>
        ''' Holds the single tear-off created on demand by the TearOff property. It is not cleared
        ''' by WhereClauseReset, since it keeps no per-query state of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' These caches mirror what has been registered on the Query. A non-Nothing field means the
        ''' matching condition is already present there.
        ''' </summary>
        Private _Id_cfga_W As WhereParameter = Nothing
        Private _Descricao_cfga_W As WhereParameter = Nothing
        Private _TipoEstrutura_cfga_W As WhereParameter = Nothing
        Private _TipoArquivo_cfga_W As WhereParameter = Nothing
        Private _UtilizaControle_cfga_W As WhereParameter = Nothing
        Private _Valor_cfga_W As WhereParameter = Nothing
        Private _DataCad_cfga_W As WhereParameter = Nothing
        Private _UsrCad_cfga_W As WhereParameter = Nothing
        Private _DataAlt_cfga_W As WhereParameter = Nothing
        Private _UsrAlt_cfga_W As WhereParameter = Nothing
        Private _Banco_cfga_W As WhereParameter = Nothing
        Private _Ativo_cfga_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached parameter and then flushes the Query's where list, so the caches and
        ''' the Query stay consistent. If only one side were cleared, the next read would either
        ''' return a parameter no longer in the Query or register a duplicate.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_cfga_W = Nothing
            _Descricao_cfga_W = Nothing
            _TipoEstrutura_cfga_W = Nothing
            _TipoArquivo_cfga_W = Nothing
            _UtilizaControle_cfga_W = Nothing
            _Valor_cfga_W = Nothing
            _DataCad_cfga_W = Nothing
            _UsrCad_cfga_W = Nothing
            _DataAlt_cfga_W = Nothing
            _UsrAlt_cfga_W = Nothing
            _Banco_cfga_W = Nothing
            _Ativo_cfga_W = Nothing
            ' Removes all where parameters from the Query, including any added through TearOff
            ' directly, which the caches above never tracked.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the conditions. It is set once by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Creates the WhereClause on first use and binds it to this entity, so all callers share one
    ''' set of cached conditions until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Cached WhereClause, Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching scheme as WhereClause, but it builds AggregateParameter objects and adds them
    ''' to the Query's aggregate list instead of its where list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created once per clause and shared by every cached aggregate property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each cache field sits just above its property. A non-Nothing value means that column's
        ''' aggregate parameter has already been added to the Query.
        ''' </summary>
        Private _Id_cfga_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The first read registers the aggregate through the tear-off. Later reads return the
        ''' cached instance, so the Query receives only one aggregate for this column.
        ''' </summary>
        Public ReadOnly Property Id_cfga() As AggregateParameter
            Get
                If _Id_cfga_W Is Nothing Then
                    _Id_cfga_W = TearOff.Id_cfga
                End If
                Return _Id_cfga_W
            End Get
        End Property

        Private _Descricao_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property Descricao_cfga() As AggregateParameter
            Get
                If _Descricao_cfga_W Is Nothing Then
                    _Descricao_cfga_W = TearOff.Descricao_cfga
                End If
                Return _Descricao_cfga_W
            End Get
        End Property

        Private _TipoEstrutura_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoEstrutura_cfga() As AggregateParameter
            Get
                If _TipoEstrutura_cfga_W Is Nothing Then
                    _TipoEstrutura_cfga_W = TearOff.TipoEstrutura_cfga
                End If
                Return _TipoEstrutura_cfga_W
            End Get
        End Property

        Private _TipoArquivo_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoArquivo_cfga() As AggregateParameter
            Get
                If _TipoArquivo_cfga_W Is Nothing Then
                    _TipoArquivo_cfga_W = TearOff.TipoArquivo_cfga
                End If
                Return _TipoArquivo_cfga_W
            End Get
        End Property

        Private _UtilizaControle_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property UtilizaControle_cfga() As AggregateParameter
            Get
                If _UtilizaControle_cfga_W Is Nothing Then
                    _UtilizaControle_cfga_W = TearOff.UtilizaControle_cfga
                End If
                Return _UtilizaControle_cfga_W
            End Get
        End Property

        Private _Valor_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property Valor_cfga() As AggregateParameter
            Get
                If _Valor_cfga_W Is Nothing Then
                    _Valor_cfga_W = TearOff.Valor_cfga
                End If
                Return _Valor_cfga_W
            End Get
        End Property

        Private _DataCad_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_cfga() As AggregateParameter
            Get
                If _DataCad_cfga_W Is Nothing Then
                    _DataCad_cfga_W = TearOff.DataCad_cfga
                End If
                Return _DataCad_cfga_W
            End Get
        End Property

        Private _UsrCad_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_cfga() As AggregateParameter
            Get
                If _UsrCad_cfga_W Is Nothing Then
                    _UsrCad_cfga_W = TearOff.UsrCad_cfga
                End If
                Return _UsrCad_cfga_W
            End Get
        End Property

        Private _DataAlt_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAlt_cfga() As AggregateParameter
            Get
                If _DataAlt_cfga_W Is Nothing Then
                    _DataAlt_cfga_W = TearOff.DataAlt_cfga
                End If
                Return _DataAlt_cfga_W
            End Get
        End Property

        Private _UsrAlt_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_cfga() As AggregateParameter
            Get
                If _UsrAlt_cfga_W Is Nothing Then
                    _UsrAlt_cfga_W = TearOff.UsrAlt_cfga
                End If
                Return _UsrAlt_cfga_W
            End Get
        End Property

        Private _Banco_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property Banco_cfga() As AggregateParameter
            Get
                If _Banco_cfga_W Is Nothing Then
                    _Banco_cfga_W = TearOff.Banco_cfga
                End If
                Return _Banco_cfga_W
            End Get
        End Property

        Private _Ativo_cfga_W As AggregateParameter = Nothing
        Public ReadOnly Property Ativo_cfga() As AggregateParameter
            Get
                If _Ativo_cfga_W Is Nothing Then
                    _Ativo_cfga_W = TearOff.Ativo_cfga
                End If
                Return _Ativo_cfga_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the twelve cached aggregate parameters and then flushes the Query's aggregate
        ''' list, for the same consistency reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_cfga_W = Nothing
            _Descricao_cfga_W = Nothing
            _TipoEstrutura_cfga_W = Nothing
            _TipoArquivo_cfga_W = Nothing
            _UtilizaControle_cfga_W = Nothing
            _Valor_cfga_W = Nothing
            _DataCad_cfga_W = Nothing
            _UsrCad_cfga_W = Nothing
            _DataAlt_cfga_W = Nothing
            _UsrAlt_cfga_W = Nothing
            _Banco_cfga_W = Nothing
            _Ativo_cfga_W = Nothing
            ' Flushing also drops aggregates added through TearOff directly, which the caches
            ' never held.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' The entity whose Query receives the aggregates, fixed by the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read adds a fresh AggregateParameter to the Query, so repeated reads here add
        ''' repeated aggregates. Use the cached properties on AggregateClause to get one per column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_cfga() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no table name is passed when registering, only
                    ' the parameter itself.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_cfga, Parameters.Id_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_cfga, Parameters.Descricao_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEstrutura_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEstrutura_cfga, Parameters.TipoEstrutura_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoArquivo_cfga, Parameters.TipoArquivo_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UtilizaControle_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizaControle_cfga, Parameters.UtilizaControle_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_cfga, Parameters.Valor_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cfga, Parameters.DataCad_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cfga, Parameters.UsrCad_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_cfga, Parameters.DataAlt_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_cfga, Parameters.UsrAlt_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_cfga, Parameters.Banco_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ativo_cfga() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ativo_cfga, Parameters.Ativo_cfga)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


    End Class

    ''' <summary>
    ''' Lazily creates one AggregateClause bound to this entity and returns it on every later call.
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
    ''' Cached AggregateClause, Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause
#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter, the entry for a single joined table, and exposes its join
    ''' conditions column by column. State lives in the JoinParameter's JoinConditions dictionary,
    ''' so separate JoinClause wrappers over the same JoinParameter see the same conditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter passed in. Every operation on this clause reads or changes that
        ''' object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built over the JoinParameter rather than over this clause, so its
        ''' lookups go straight to JoinConditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result columns through the JoinParameter.
        ''' Callers pass a plain column name, for example a ColumnNames constant.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the result column list kept by the JoinParameter. The join conditions are left
        ''' as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinConditions dictionary and all twelve cached conditions together. If the
        ''' caches kept their values, the column properties would return conditions that are no
        ''' longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Id_cfga_J = Nothing
            _Descricao_cfga_J = Nothing
            _TipoEstrutura_cfga_J = Nothing
            _TipoArquivo_cfga_J = Nothing
            _UtilizaControle_cfga_J = Nothing
            _Valor_cfga_J = Nothing
            _DataCad_cfga_J = Nothing
            _UsrCad_cfga_J = Nothing
            _DataAlt_cfga_J = Nothing
            _UsrAlt_cfga_J = Nothing
            _Banco_cfga_J = Nothing
            _Ativo_cfga_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition on ColumnParameter, or returns the one already stored under the
        ''' same key. When FromJoinClause is given, the column is qualified with that clause's
        ''' alias, which is how a condition can refer to a column of another joined table.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim coluna As String

            ' Without a source clause the key is the bare column name. For Parameters.Banco_cfga,
            ' named "@Banco_cfga", the key is "Banco_cfga".
            If FromJoinClause Is Nothing Then
                coluna = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "CA", the same parameter gives the key
                ' "[CA].[Banco_cfga]". The bracketed form is what separates it from an unqualified
                ' condition on the same column.
                coluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' An existing entry under the same key is returned as it is. In that case the Operand
            ' argument is ignored, so a different operand needs a change to the returned
            ' condition.
            If _joinparameter.JoinConditions.ContainsKey(coluna) Then
                condicao = _joinparameter.JoinConditions(coluna)
            Else
                ' The new condition gets Nothing as its last argument, where the tear-off
                ' properties pass "ConfiguracaoArquivo".
                condicao = New JoinCondition(coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' Cached on first read. Because the tear-off checks JoinConditions first, a condition
        ''' added earlier through another wrapper is reused and not duplicated.
        ''' </summary>
        Public ReadOnly Property Id_cfga() As JoinCondition
            Get
                If _Id_cfga_J Is Nothing Then
                    _Id_cfga_J = TearOff.Id_cfga
                End If
                Return _Id_cfga_J
            End Get
        End Property

        Public ReadOnly Property Descricao_cfga() As JoinCondition
            Get
                If _Descricao_cfga_J Is Nothing Then
                    _Descricao_cfga_J = TearOff.Descricao_cfga
                End If
                Return _Descricao_cfga_J
            End Get
        End Property

        Public ReadOnly Property TipoEstrutura_cfga() As JoinCondition
            Get
                If _TipoEstrutura_cfga_J Is Nothing Then
                    _TipoEstrutura_cfga_J = TearOff.TipoEstrutura_cfga
                End If
                Return _TipoEstrutura_cfga_J
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_cfga() As JoinCondition
            Get
                If _TipoArquivo_cfga_J Is Nothing Then
                    _TipoArquivo_cfga_J = TearOff.TipoArquivo_cfga
                End If
                Return _TipoArquivo_cfga_J
            End Get
        End Property

        Public ReadOnly Property UtilizaControle_cfga() As JoinCondition
            Get
                If _UtilizaControle_cfga_J Is Nothing Then
                    _UtilizaControle_cfga_J = TearOff.UtilizaControle_cfga
                End If
                Return _UtilizaControle_cfga_J
            End Get
        End Property

        Public ReadOnly Property Valor_cfga() As JoinCondition
            Get
                If _Valor_cfga_J Is Nothing Then
                    _Valor_cfga_J = TearOff.Valor_cfga
                End If
                Return _Valor_cfga_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cfga() As JoinCondition
            Get
                If _DataCad_cfga_J Is Nothing Then
                    _DataCad_cfga_J = TearOff.DataCad_cfga
                End If
                Return _DataCad_cfga_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cfga() As JoinCondition
            Get
                If _UsrCad_cfga_J Is Nothing Then
                    _UsrCad_cfga_J = TearOff.UsrCad_cfga
                End If
                Return _UsrCad_cfga_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_cfga() As JoinCondition
            Get
                If _DataAlt_cfga_J Is Nothing Then
                    _DataAlt_cfga_J = TearOff.DataAlt_cfga
                End If
                Return _DataAlt_cfga_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cfga() As JoinCondition
            Get
                If _UsrAlt_cfga_J Is Nothing Then
                    _UsrAlt_cfga_J = TearOff.UsrAlt_cfga
                End If
                Return _UsrAlt_cfga_J
            End Get
        End Property

        Public ReadOnly Property Banco_cfga() As JoinCondition
            Get
                If _Banco_cfga_J Is Nothing Then
                    _Banco_cfga_J = TearOff.Banco_cfga
                End If
                Return _Banco_cfga_J
            End Get
        End Property

        Public ReadOnly Property Ativo_cfga() As JoinCondition
            Get
                If _Ativo_cfga_J Is Nothing Then
                    _Ativo_cfga_J = TearOff.Ativo_cfga
                End If
                Return _Ativo_cfga_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches of the conditions returned by the tear-off. A fresh JoinClause starts
        ''' with all of them Nothing, even when conditions already exist in the JoinParameter.
        ''' </summary>
        Private _Id_cfga_J As JoinCondition = Nothing
        Private _Descricao_cfga_J As JoinCondition = Nothing
        Private _TipoEstrutura_cfga_J As JoinCondition = Nothing
        Private _TipoArquivo_cfga_J As JoinCondition = Nothing
        Private _UtilizaControle_cfga_J As JoinCondition = Nothing
        Private _Valor_cfga_J As JoinCondition = Nothing
        Private _DataCad_cfga_J As JoinCondition = Nothing
        Private _UsrCad_cfga_J As JoinCondition = Nothing
        Private _DataAlt_cfga_J As JoinCondition = Nothing
        Private _UsrAlt_cfga_J As JoinCondition = Nothing
        Private _Banco_cfga_J As JoinCondition = Nothing
        Private _Ativo_cfga_J As JoinCondition = Nothing

        ''' <summary>
        ''' The joined table entry this clause edits. It comes from JoinsProxy, which fetches it by
        ''' alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Each property looks up its column name in JoinConditions and creates and adds an
        ''' equality condition only when none exists. Repeated reads therefore return the same
        ''' condition, unlike the where and aggregate tear-offs.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The lookup key is the bare ColumnNames constant, the same form
                    ' AddJoinCondition uses when no source clause is given. The two methods can
                    ' therefore return each other's entries for the same column.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Id_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.Id_cfga)
                    Else
                        ' Starts as Equal with an empty string as the third argument and the table
                        ' name as the last one. Callers adjust the returned condition to complete
                        ' the join.
                        condicao = New JoinCondition(ColumnNames.Id_cfga, Parameters.Id_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Descricao_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.Descricao_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.Descricao_cfga, Parameters.Descricao_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoEstrutura_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoEstrutura_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoEstrutura_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoEstrutura_cfga, Parameters.TipoEstrutura_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoArquivo_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoArquivo_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoArquivo_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoArquivo_cfga, Parameters.TipoArquivo_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UtilizaControle_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizaControle_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.UtilizaControle_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.UtilizaControle_cfga, Parameters.UtilizaControle_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Valor_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.Valor_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.Valor_cfga, Parameters.Valor_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.DataCad_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataCad_cfga, Parameters.DataCad_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrCad_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCad_cfga, Parameters.UsrCad_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataAlt_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.DataAlt_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataAlt_cfga, Parameters.DataAlt_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrAlt_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrAlt_cfga, Parameters.UsrAlt_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Banco_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.Banco_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.Banco_cfga, Parameters.Banco_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Ativo_cfga() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Ativo_cfga) Then
                        condicao = _clause.JoinConditions(ColumnNames.Ativo_cfga)
                    Else
                        condicao = New JoinCondition(ColumnNames.Ativo_cfga, Parameters.Ativo_cfga, "", WhereParameter.Operand.Equal, False, Nothing, "ConfiguracaoArquivo")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

    End Class
#End Region

    ''' <summary>
    ''' Builds a positional INSERT whose column list and placeholders come from the parameters
    ''' CreateParameters appends. The identity column is left out of the insert and read back
    ''' afterwards through an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlStr As StringBuilder = New StringBuilder()
        Dim sqlParams As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends all twelve parameters, with Id_cfga last. That order matters because the
        ' placeholders are positional "?" marks.
        Me.CreateParameters(cmd)

        ' Skips the identity parameter, so the eleven other columns each add "[name]," and "?,".
        ' For example, the first two give "[Descricao_cfga],[TipoEstrutura_cfga]," and "?,?,".
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Compared by name because each read of Parameters.Id_cfga calls CriaADODBAParameter
            ' again, so comparing the parameter objects themselves would not find the match.
            If p.Name <> Parameters.Id_cfga.Name Then
                sqlStr.Append("[")
                sqlStr.Append(p.Name.Replace("@", ""))
                sqlStr.Append("],")
                sqlParams.Append("?,")
            End If
        Next

        Dim param As Parameter = New UAUADODB.ParameterClass()


        ' The identity parameter is looked up by name in the command's own collection, so the
        ' direction change applies to the parameter the command will actually send.
        param = cmd.Parameters(Parameters.Id_cfga.Name)
        ' Output direction lets the value given by SCOPE_IDENTITY come back through this parameter
        ' after execution.
        param.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' Length - 1 drops the trailing comma from both builders. With eleven columns the
        ' statement has eleven value placeholders and then a twelfth "?" in the SELECT, which
        ' lines up with Id_cfga because that parameter was appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() _
                    {Me.QuerySource, sqlStr.ToString(0, sqlStr.Length - 1), sqlParams.ToString(0, sqlParams.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same twelve parameters, including the key, and lets the base GetSQLUpdate build
    ''' the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the parameter collection itself, so the statement it builds
        ' follows the order set by CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a delete that carries only the key parameter. No other column is needed to find the
    ''' row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only Id_cfga is appended, so the command has a single parameter to match the primary-key
        ' condition.
        cmd.Parameters.Append(Parameters.Id_cfga)
        ' The command text starts with whatever CriaDeclaracaoParametros returns for this command,
        ' in the same way LoadByPrimaryKey builds its query.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The DELETE is appended to the text already set and takes its condition from the base
            ' GetWherePrimaryKey, based on the single key field Id_cfga.
            .CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " & Me.GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' Sets the parameter order shared by the insert and update commands. The non-key columns go in
    ''' declaration order and Id_cfga comes last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Descricao_cfga)
        cmd.Parameters.Append(Parameters.TipoEstrutura_cfga)
        cmd.Parameters.Append(Parameters.TipoArquivo_cfga)
        cmd.Parameters.Append(Parameters.UtilizaControle_cfga)
        cmd.Parameters.Append(Parameters.Valor_cfga)
        cmd.Parameters.Append(Parameters.DataCad_cfga)
        cmd.Parameters.Append(Parameters.UsrCad_cfga)
        cmd.Parameters.Append(Parameters.DataAlt_cfga)
        cmd.Parameters.Append(Parameters.UsrAlt_cfga)
        cmd.Parameters.Append(Parameters.Banco_cfga)
        cmd.Parameters.Append(Parameters.Ativo_cfga)
        ' Must stay last. The insert command's final "?" in the SCOPE_IDENTITY select is bound by
        ' position to this parameter.
        cmd.Parameters.Append(Parameters.Id_cfga)

    End Sub

    ''' <summary>
    ''' Id_cfga is the sole key column. LoadByPrimaryKey and GetDeleteCommand both rely on the base
    ''' class turning it into their WHERE condition.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Id_cfga"}
    End Function

    ''' <summary>
    ''' The same column is the identity. This is why the insert leaves it out of the column list and
    ''' treats it as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        Return "Id_cfga"

    End Function

    ''' <summary>
    ''' Positions the cursor on the row with zero-based Index by starting from the first row
    ''' each time. For Index 2 it rewinds and moves forward twice, landing on the third row.
    ''' Index 0 or below rewinds to the first row. Index at or past RowCount steps forward
    ''' RowCount - 1 times from the first row. Each call costs Index steps, since it always
    ''' starts over.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times and lands on the last row. With RowCount 3 and
            ' Index 7 it moves twice. With RowCount 0, any Index of 0 or more comes here and the
            ' loop from 0 to -2 does not run, leaving only the Rewind.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()
        For i = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' The first read creates the proxy and registers it on the Query through SetJoins. Later reads
    ''' return the same proxy, so the Query keeps seeing one joins list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only once, when the proxy is created, so joins added to it
                ' later are visible to the Query through the same object.
                Me.Query.SetJoins(_joins)
            End If

            Return _joins

        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' A ListJoinsParameter whose default indexer wraps a stored JoinParameter in a JoinClause, so
    ''' callers can write Joins("alias").Id_cfga.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every access, so its cached conditions do not
                    ' carry over between calls. The conditions themselves stay in the
                    ' JoinParameter and are found again through the tear-off lookups.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An alias that is not in the list gives Nothing, so chaining a column
                    ' property onto a missing alias raises a null-reference error.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Returns one ConfiguracaoArquivoColumnNames instance, created on first call and kept in lj.
    ''' That class is the COM-visible counterpart of the ComVisible(False) ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfiguracaoArquivoColumnNames
        If lj Is Nothing Then
            lj = New ConfiguracaoArquivoColumnNames()
        End If
        Return lj
    End Function
    ''' <summary>
    ''' Cached column-name object, Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private lj As ConfiguracaoArquivoColumnNames



#Region "Métodos Custom"

    ''' <summary>
    ''' The single validation entry point used by AddNew, Insert and Alter. At present it runs only
    ''' the required-field checks.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo)
        ' Throw with no operand rethrows the caught exception with its stack trace intact, so this
        ' Try block does not change what callers receive.
        Try
            ValidaDadosNotNull(objConfiguracaoArquivoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Id_cfga As Integer)
    End Sub

    ''' <summary>
    ''' Collects the name of each required field that fails its check into one comma-separated
    ''' string, so a single exception reports every failing field at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo)
        Dim retorno As String

        retorno = ""

        Try
            ' Only Nothing counts as missing. An empty string passes this check.
            If objConfiguracaoArquivoInfo.Descricao_cfga Is Nothing Then
                retorno += "Descricao_cfga,"
            End If

            If objConfiguracaoArquivoInfo.Valor_cfga Is Nothing Then
                retorno += "Valor_cfga,"
            End If

            If objConfiguracaoArquivoInfo.DataCad_cfga = "#12:00:00 AM#" Then
                retorno += "DataCad_cfga,"
            End If

            If objConfiguracaoArquivoInfo.UsrCad_cfga Is Nothing Then
                retorno += "UsrCad_cfga,"
            End If

            ' For example, with Descricao_cfga and UsrCad_cfga both Nothing, retorno is
            ' "Descricao_cfga,UsrCad_cfga," with its trailing comma, and that string goes into the
            ' exception as the second argument.
            If retorno <> "" Then
                Throw New ExceptionValoresInvalidos("", retorno)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes the info's values into the loaded rows, either as a new row or over an existing
    ''' loaded row with the same key. Validation runs first, so an invalid info leaves the rows
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo)
        Try
            ValidaDados(objConfiguracaoArquivoInfo)
            ' With rows loaded, FindByPrimaryKey positions the cursor on a row with the info's
            ' key. If one is found, the assignments below overwrite that row instead of adding a
            ' second row.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConfiguracaoArquivoInfo)
                ' EOF after the search means no loaded row has this key, so a new row is added and
                ' becomes the current row for the assignments.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a row is always added.
                MyBase.AddNew()
            End If

            ' Id_cfga is never copied from the info. A new row gets its key from the identity
            ' column on insert, and a found row keeps its own.
            Me.Descricao_cfga = objConfiguracaoArquivoInfo.Descricao_cfga

            Me.TipoEstrutura_cfga = objConfiguracaoArquivoInfo.TipoEstrutura_cfga

            Me.TipoArquivo_cfga = objConfiguracaoArquivoInfo.TipoArquivo_cfga

            Me.UtilizaControle_cfga = objConfiguracaoArquivoInfo.UtilizaControle_cfga

            Me.Valor_cfga = objConfiguracaoArquivoInfo.Valor_cfga

            Me.DataCad_cfga = objConfiguracaoArquivoInfo.DataCad_cfga

            Me.UsrCad_cfga = objConfiguracaoArquivoInfo.UsrCad_cfga
            ' DataAlt_cfga, UsrAlt_cfga and Banco_cfga are copied as database nulls when the info
            ' marks them null. GetInfoData treats the same three columns as nullable, so the two
            ' methods must change together.
            If objConfiguracaoArquivoInfo.IsColumnNull(objConfiguracaoArquivoInfo.ColumnNames().DataAlt_cfga) Then
                Me.SetColumnNull(objConfiguracaoArquivoInfo.ColumnNames().DataAlt_cfga)
            Else
                Me.DataAlt_cfga = objConfiguracaoArquivoInfo.DataAlt_cfga
            End If
            If objConfiguracaoArquivoInfo.IsColumnNull(objConfiguracaoArquivoInfo.ColumnNames().UsrAlt_cfga) Then
                Me.SetColumnNull(objConfiguracaoArquivoInfo.ColumnNames().UsrAlt_cfga)
            Else
                Me.UsrAlt_cfga = objConfiguracaoArquivoInfo.UsrAlt_cfga
            End If
            If objConfiguracaoArquivoInfo.IsColumnNull(objConfiguracaoArquivoInfo.ColumnNames().Banco_cfga) Then
                Me.SetColumnNull(objConfiguracaoArquivoInfo.ColumnNames().Banco_cfga)
            Else
                Me.Banco_cfga = objConfiguracaoArquivoInfo.Banco_cfga
            End If

            ' Ativo_cfga and the other non-null columns are copied without a null check, so the
            ' info's value is written as it stands.
            Me.Ativo_cfga = objConfiguracaoArquivoInfo.Ativo_cfga

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates, lets the base class insert the info, and returns the Id_cfga held by the info
    ''' once MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo) As Integer
        Try
            ValidaDados(objConfiguracaoArquivoInfo)
            MyBase.Insert(objConfiguracaoArquivoInfo)
            ' The value returned is read from the info after the base insert, not from this
            ' entity's current row.
            Return objConfiguracaoArquivoInfo.Id_cfga
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Validates and passes the info to the base Alter. The loaded rows are not touched here,
    ''' unlike in AddNew and Delete.
    ''' </summary>
    Public Sub Alter(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo)
        Try
            ValidaDados(objConfiguracaoArquivoInfo)
            MyBase.Alter(objConfiguracaoArquivoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and hands it to the info-based Delete, which needs
    ''' nothing else to remove the row.
    ''' </summary>
    Public Sub Delete(ByVal Id_cfga As Integer)
        Try
            ValidaDELETE(Id_cfga)
            ' The other fields keep the defaults of a new ConfiguracaoArquivoInfo, since only
            ' Id_cfga is used to find the row.
            Dim objConfiguracaoArquivoInfo As New ConfiguracaoArquivoInfo()
            objConfiguracaoArquivoInfo.Id_cfga = Id_cfga
            Me.Delete(objConfiguracaoArquivoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class and then removes the matching loaded row, if there is
    ''' one, restoring the caller's position and filter afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objConfiguracaoArquivoInfo As ConfiguracaoArquivoInfo)
        Dim entidade As New ConfiguracaoArquivo()
        Try
            ValidaDELETE(objConfiguracaoArquivoInfo.Id_cfga)
            ' The base delete runs first. If it throws, the loaded rows stay as they were.
            MyBase.Delete(objConfiguracaoArquivoInfo)
            ' With no rows loaded there is nothing to keep in step, so the local search is
            ' skipped.
            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objFilter As New ConfiguracaoArquivoInfo()
                objFilter.Id_cfga = objConfiguracaoArquivoInfo.Id_cfga
                ' The search uses a separate info holding only the key, so no other fields affect
                ' the match.
                Me.FindByPrimaryKey(objFilter)
                ' EOF means the row was not among the loaded rows. In that case only the position
                ' and filter are restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' Called straight after removing the row from the default view, so the removal
                    ' is confirmed in the loaded rows before the position is restored.
                    Me.AcceptChanges()
                End If
                ' Runs whether or not a row was found, but only while ArmazenarPosicaoEFiltro has
                ' been called in this same branch.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ConfiguracaoArquivoInfo
        Dim objConfiguracaoArquivoInfo As New ConfiguracaoArquivoInfo()
        ' The fields are copied unless the cursor is at BOF or EOF, where there is no
        ' current row. Then a fresh info with its defaults is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objConfiguracaoArquivoInfo.Id_cfga = Me.Id_cfga
            objConfiguracaoArquivoInfo.Descricao_cfga = Me.Descricao_cfga
            objConfiguracaoArquivoInfo.TipoEstrutura_cfga = Me.TipoEstrutura_cfga
            objConfiguracaoArquivoInfo.TipoArquivo_cfga = Me.TipoArquivo_cfga
            objConfiguracaoArquivoInfo.UtilizaControle_cfga = Me.UtilizaControle_cfga
            objConfiguracaoArquivoInfo.Valor_cfga = Me.Valor_cfga
            objConfiguracaoArquivoInfo.DataCad_cfga = Me.DataCad_cfga
            objConfiguracaoArquivoInfo.UsrCad_cfga = Me.UsrCad_cfga
            ' When one of the three nullable columns is null, the info keeps that field's default
            ' value. This matches how AddNew maps an info null back to SetColumnNull.
            If Not Me.IsColumnNull("DataAlt_cfga") Then
                objConfiguracaoArquivoInfo.DataAlt_cfga = Me.DataAlt_cfga
            End If
            If Not Me.IsColumnNull("UsrAlt_cfga") Then
                objConfiguracaoArquivoInfo.UsrAlt_cfga = Me.UsrAlt_cfga
            End If
            If Not Me.IsColumnNull("Banco_cfga") Then
                objConfiguracaoArquivoInfo.Banco_cfga = Me.Banco_cfga
            End If
            objConfiguracaoArquivoInfo.Ativo_cfga = Me.Ativo_cfga
        End If

        Return objConfiguracaoArquivoInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read, so each command appends its own
    ''' parameter objects. The names carry an "@" prefix, which the insert and join code strip to
    ''' get column names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Id_cfga As UAUADODB.Parameter
            Get
                ' Fixed-size types such as Int, SmallInt, Bit and DateTime are given size 0. Only
                ' the character types carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_cfga", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_cfga As UAUADODB.Parameter
            Get
                ' VarChar with length 100 for the description column.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_cfga", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEstrutura_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEstrutura_cfga", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoArquivo_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoArquivo_cfga", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UtilizaControle_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UtilizaControle_cfga", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_cfga As UAUADODB.Parameter
            Get
                ' Text with size Int32.MaxValue, the only parameter with no practical length
                ' limit.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_cfga", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cfga", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cfga As UAUADODB.Parameter
            Get
                ' VarChar of length 8. UsrAlt_cfga uses the same definition.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cfga", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_cfga", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cfga", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_cfga", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Ativo_cfga As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ativo_cfga", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time constants for the twelve column names, used as keys by the join tear-offs and
    ''' as column arguments by the where and aggregate parameters. They must match the names in
    ''' Parameters without the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Id_cfga As String = "Id_cfga"
        Public Const Descricao_cfga As String = "Descricao_cfga"
        Public Const TipoEstrutura_cfga As String = "TipoEstrutura_cfga"
        Public Const TipoArquivo_cfga As String = "TipoArquivo_cfga"
        Public Const UtilizaControle_cfga As String = "UtilizaControle_cfga"
        Public Const Valor_cfga As String = "Valor_cfga"
        Public Const DataCad_cfga As String = "DataCad_cfga"
        Public Const UsrCad_cfga As String = "UsrCad_cfga"
        Public Const DataAlt_cfga As String = "DataAlt_cfga"
        Public Const UsrAlt_cfga As String = "UsrAlt_cfga"
        Public Const Banco_cfga As String = "Banco_cfga"
        Public Const Ativo_cfga As String = "Ativo_cfga"
    End Class


    ''' <summary>
    ''' COM-visible mirror of ColumnNames. Each property returns the same literal as its constant,
    ''' because constants are not available to COM callers.
    ''' </summary>
    <ComClass()> _
    Public Class ConfiguracaoArquivoColumnNames

        Public ReadOnly Property Id_cfga As String
            Get
                Return "Id_cfga"
            End Get
        End Property

        Public ReadOnly Property Descricao_cfga As String
            Get
                Return "Descricao_cfga"
            End Get
        End Property

        Public ReadOnly Property TipoEstrutura_cfga As String
            Get
                Return "TipoEstrutura_cfga"
            End Get
        End Property

        Public ReadOnly Property TipoArquivo_cfga As String
            Get
                Return "TipoArquivo_cfga"
            End Get
        End Property

        Public ReadOnly Property UtilizaControle_cfga As String
            Get
                Return "UtilizaControle_cfga"
            End Get
        End Property

        Public ReadOnly Property Valor_cfga As String
            Get
                Return "Valor_cfga"
            End Get
        End Property

        Public ReadOnly Property DataCad_cfga As String
            Get
                Return "DataCad_cfga"
            End Get
        End Property

        Public ReadOnly Property UsrCad_cfga As String
            Get
                Return "UsrCad_cfga"
            End Get
        End Property

        Public ReadOnly Property DataAlt_cfga As String
            Get
                Return "DataAlt_cfga"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cfga As String
            Get
                Return "UsrAlt_cfga"
            End Get
        End Property

        Public ReadOnly Property Banco_cfga As String
            Get
                Return "Banco_cfga"
            End Get
        End Property

        Public ReadOnly Property Ativo_cfga As String
            Get
                Return "Ativo_cfga"
            End Get
        End Property
    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Each typed property passes the matching MyFields property together with the column name to
    ''' GetField, and reads or writes the current row through the typed base helpers.
    ''' </summary>
    Public Overridable Property Id_cfga As Integer
        Get
            ' The read goes through the base GetInteger. What it returns for a database null is
            ' decided there, which is why GetInfoData and s_Id_cfga check IsColumnNull first.
            Return MyBase.GetInteger(MyBase.GetField(fields.Id_cfga, "Id_cfga"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Id_cfga, "Id_cfga"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_cfga As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_cfga, "Descricao_cfga"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_cfga, "Descricao_cfga"), Value)
        End Set
    End Property

    Public Overridable Property TipoEstrutura_cfga As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoEstrutura_cfga, "TipoEstrutura_cfga"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.TipoEstrutura_cfga, "TipoEstrutura_cfga"), Value)
        End Set
    End Property

    Public Overridable Property TipoArquivo_cfga As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.TipoArquivo_cfga, "TipoArquivo_cfga"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.TipoArquivo_cfga, "TipoArquivo_cfga"), Value)
        End Set
    End Property

    Public Overridable Property UtilizaControle_cfga As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.UtilizaControle_cfga, "UtilizaControle_cfga"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.UtilizaControle_cfga, "UtilizaControle_cfga"), Value)
        End Set
    End Property

    Public Overridable Property Valor_cfga As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Valor_cfga, "Valor_cfga"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Valor_cfga, "Valor_cfga"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime, read and written through GetDateTime and SetDateTime on the current row.
    ''' </summary>
    Public Overridable Property DataCad_cfga As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cfga, "DataCad_cfga"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cfga, "DataCad_cfga"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cfga As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cfga, "UsrCad_cfga"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_cfga, "UsrCad_cfga"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_cfga As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_cfga, "DataAlt_cfga"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_cfga, "DataAlt_cfga"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_cfga As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_cfga, "UsrAlt_cfga"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_cfga, "UsrAlt_cfga"), Value)
        End Set
    End Property

    Public Overridable Property Banco_cfga As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_cfga, "Banco_cfga"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Banco_cfga, "Banco_cfga"), Value)
        End Set
    End Property

    Public Overridable Property Ativo_cfga As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Ativo_cfga, "Ativo_cfga"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Ativo_cfga, "Ativo_cfga"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string-based properties map the empty string to a database null in both directions. For
    ''' example, setting s_Banco_cfga to "" nulls Banco_cfga, and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_Id_cfga As String
        Get
            If Me.IsColumnNull("Id_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Id_cfga, "Id_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator on strings treats Nothing as equal to "", so assigning Nothing
            ' also takes this branch and nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Id_cfga")
            Else
                ' A non-empty value is converted by SetIntegerAsString and stored through the
                ' typed Id_cfga setter, so the typed property and this one write the same column.
                Me.Id_cfga = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_cfga As String
        Get
            If Me.IsColumnNull("Descricao_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_cfga, "Descricao_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descricao_cfga")
            Else
                Me.Descricao_cfga = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoEstrutura_cfga As String
        Get
            If Me.IsColumnNull("TipoEstrutura_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoEstrutura_cfga, "TipoEstrutura_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoEstrutura_cfga")
            Else
                Me.TipoEstrutura_cfga = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoArquivo_cfga As String
        Get
            If Me.IsColumnNull("TipoArquivo_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoArquivo_cfga, "TipoArquivo_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoArquivo_cfga")
            Else
                Me.TipoArquivo_cfga = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UtilizaControle_cfga As String
        Get
            If Me.IsColumnNull("UtilizaControle_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UtilizaControle_cfga, "UtilizaControle_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UtilizaControle_cfga")
            Else
                Me.UtilizaControle_cfga = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_cfga As String
        Get
            If Me.IsColumnNull("Valor_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Valor_cfga, "Valor_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Valor_cfga")
            Else
                Me.Valor_cfga = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts in both directions through GetDateTimeAsString and SetDateTimeAsString. An empty
    ''' string still means null.
    ''' </summary>
    Public Overridable Property s_DataCad_cfga As String
        Get
            If Me.IsColumnNull("DataCad_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cfga, "DataCad_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_cfga")
            Else
                Me.DataCad_cfga = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_cfga As String
        Get
            If Me.IsColumnNull("UsrCad_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cfga, "UsrCad_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_cfga")
            Else
                Me.UsrCad_cfga = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_cfga As String
        Get
            If Me.IsColumnNull("DataAlt_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cfga, "DataAlt_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_cfga")
            Else
                Me.DataAlt_cfga = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_cfga As String
        Get
            If Me.IsColumnNull("UsrAlt_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cfga, "UsrAlt_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_cfga")
            Else
                Me.UsrAlt_cfga = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_cfga As String
        Get
            If Me.IsColumnNull("Banco_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_cfga, "Banco_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Banco_cfga")
            Else
                Me.Banco_cfga = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ativo_cfga As String
        Get
            If Me.IsColumnNull("Ativo_cfga") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Ativo_cfga, "Ativo_cfga"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Ativo_cfga")
            Else
                Me.Ativo_cfga = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "MyFields"
    ''' <summary>
    ''' One Field slot per column, passed with the column name to every GetField call in the typed
    ''' properties. The slots are never set in the code shown here.
    ''' </summary>
    Private Class MyFields
        Public Property Id_cfga As Field
        Public Property Descricao_cfga As Field
        Public Property TipoEstrutura_cfga As Field
        Public Property TipoArquivo_cfga As Field
        Public Property UtilizaControle_cfga As Field
        Public Property Valor_cfga As Field
        Public Property DataCad_cfga As Field
        Public Property UsrCad_cfga As Field
        Public Property DataAlt_cfga As Field
        Public Property UsrAlt_cfga As Field
        Public Property Banco_cfga As Field
        Public Property Ativo_cfga As Field

    End Class
    ''' <summary>
    ''' One MyFields instance per entity. It is created with the object and shared by all the typed
    ''' property accessors.
    ''' </summary>
    Private fields As New MyFields()

#End Region

End Class
