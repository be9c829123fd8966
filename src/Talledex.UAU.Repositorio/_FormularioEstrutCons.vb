' Maps one table, named FormularioEstrutCons through QuerySource, onto a row-cursor entity. Eight
' typed properties read and write the current row through the base class field accessors, and a
' string twin of each turns empty text into a column null. Loading uses LoadFromSql with either no
' filter or a six-column composite key. The insert, update and delete commands are built here from
' the shared Parameters factory, whose names, stripped of their leading @, double as column names.
' Nested Where, Aggregate and Join clause objects are created lazily and register their parameters
' on the base Query, caching one per column until a reset clears the cache and the query's list.
' The Info-based AddNew, Insert and Alter validate required fields first, Delete also removes the
' matching row from the rows already loaded, and all of them rethrow any exception unchanged.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' MustInherit, so it is only used through a derived class; the Info-based methods exchange values
''' with FormularioEstrutConsInfo objects field by field.
''' </summary>
Public MustInherit Class _FormularioEstrutCons
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, which every typed property getter and setter hands to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the first call to ColumnNamesCOM, which creates it once and then reuses
    ''' it.
    ''' </summary>
    Private _columnNames As FormularioEstrutConsColumnNames

    Public Sub New()
        ' This table name is used by LoadAll, LoadByPrimaryKey, the insert, update and delete
        ' command texts and the where-parameter registration, so changing it redirects all of them
        ' at once.
        Me.QuerySource = "FormularioEstrutCons"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base AddNew; the overload taking an Info object further down adds
    ''' validation and key lookup on top of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' Loads every row with a Nothing parameter dictionary; unlike the other statements in this
        ' class, the table name is not wrapped in brackets here.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The six key arguments cover every column except UsrCad_fec and DataCad_fec. They are added
    ''' to the dictionary in the same order that GetPrimaryKeyFields and the delete command use:
    ''' CodFrm, IntExtEstrut, IntExtPasta, NumEtc, NumPasta, TipoPasta.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodFrm_fec As String, ByVal IntExtEstrut_fec As Byte, ByVal IntExtPasta_fec As Byte, ByVal NumEtc_fec As Int32, ByVal NumPasta_fec As Int32, ByVal TipoPasta_fec As Byte) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePK As String = ""
        parametros.Add(Parameters.CodFrm_fec, CodFrm_fec)
        parametros.Add(Parameters.IntExtEstrut_fec, IntExtEstrut_fec)
        parametros.Add(Parameters.IntExtPasta_fec, IntExtPasta_fec)
        parametros.Add(Parameters.NumEtc_fec, NumEtc_fec)
        parametros.Add(Parameters.NumPasta_fec, NumPasta_fec)
        parametros.Add(Parameters.TipoPasta_fec, TipoPasta_fec)
        ' The statement starts with the declaration text that CriaDeclaracaoParametros builds from
        ' the dictionary; the SELECT follows it in the same command text.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' wherePK is still empty when it is concatenated here, so this string ends at WHERE. The
        ' key condition is appended only in the LoadFromSql call, after GetWherePrimaryKey has
        ' filled wherePK.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
        wherePK = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePK, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates one FormularioEstrutConsColumnNames on first call and returns that same instance
    ''' afterwards, giving COM callers the names that the ColumnNames constants hold.
    ''' </summary>
    Public Function ColumnNamesCOM() As FormularioEstrutConsColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New FormularioEstrutConsColumnNames()
        End If
        Return _columnNames
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property returns one cached
    ''' WhereParameter per clause, while TearOff hands out a new, already registered parameter on
    ''' every read.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read creates a WhereParameter with operand Equal, registers it under the
        ''' entity's QuerySource and returns it. Reading the same property twice therefore adds two
        ''' conditions on one column, which the cached properties of WhereClause avoid.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Pairs the ColumnNames constant with a fresh entry from Parameters. The
                    ' parameter is registered before it is returned, so the filter is added even
                    ' if the caller ignores the result.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodFrm_fec, Parameters.CodFrm_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' The nested class reaches the outer clause's private _entity; the table
                    ' passed along is the entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Same pattern as CodFrm_fec: a new Equal parameter for NumPasta_fec is
                    ' registered on each read.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPasta_fec, Parameters.NumPasta_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoPasta_fec, Parameters.TipoPasta_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEtc_fec, Parameters.NumEtc_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExtEstrut_fec, Parameters.IntExtEstrut_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.IntExtPasta_fec, Parameters.IntExtPasta_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_fec, Parameters.UsrCad_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_fec, Parameters.DataCad_fec, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning WhereClause, set once in the constructor and used only
            ''' to reach its entity's Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created once per WhereClause and reused; it keeps no per-column state, so sharing it
        ''' across reads is harmless.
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
        ''' The first read registers a parameter through TearOff and caches it. Later reads return
        ''' that same condition, so callers configure one filter instead of adding new ones, until
        ''' WhereClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodFrm_fec_W Is Nothing Then
                    _CodFrm_fec_W = TearOff.CodFrm_fec
                End If
                Return _CodFrm_fec_W
            End Get
        End Property

        Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumPasta_fec_W Is Nothing Then
                    _NumPasta_fec_W = TearOff.NumPasta_fec
                End If
                Return _NumPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _TipoPasta_fec_W Is Nothing Then
                    _TipoPasta_fec_W = TearOff.TipoPasta_fec
                End If
                Return _TipoPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumEtc_fec_W Is Nothing Then
                    _NumEtc_fec_W = TearOff.NumEtc_fec
                End If
                Return _NumEtc_fec_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IntExtEstrut_fec_W Is Nothing Then
                    _IntExtEstrut_fec_W = TearOff.IntExtEstrut_fec
                End If
                Return _IntExtEstrut_fec_W
            End Get
        End Property

        Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _IntExtPasta_fec_W Is Nothing Then
                    _IntExtPasta_fec_W = TearOff.IntExtPasta_fec
                End If
                Return _IntExtPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_fec_W Is Nothing Then
                    _UsrCad_fec_W = TearOff.UsrCad_fec
                End If
                Return _UsrCad_fec_W
            End Get
        End Property

        ''' <summary>
        ''' Last of the eight cached column properties; each follows the same first-read
        ''' registration rule.
        ''' </summary>
        Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_fec_W Is Nothing Then
                    _DataCad_fec_W = TearOff.DataCad_fec
                End If
                Return _DataCad_fec_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached fields and the query's where list together so they stay in step.
        ''' Clearing only the query would leave cached parameters that later reads return without
        ''' registering them again. Clearing only the cache would leave the old filters in the
        ''' query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodFrm_fec_W = Nothing
            _NumPasta_fec_W = Nothing
            _TipoPasta_fec_W = Nothing
            _NumEtc_fec_W = Nothing
            _IntExtEstrut_fec_W = Nothing
            _IntExtPasta_fec_W = Nothing
            _UsrCad_fec_W = Nothing
            _DataCad_fec_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The BusinessEntity whose Query receives every registered parameter; the Where property
        ''' passes the outer entity itself.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Cache slots for the column properties above; Nothing means the next read registers a new
        ''' parameter through TearOff.
        ''' </summary>
        Private _CodFrm_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumPasta_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _TipoPasta_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumEtc_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IntExtEstrut_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _IntExtPasta_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_fec_W As Talledex.UAU.DAL.WhereParameter = Nothing

    End Class

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime, so every caller shares the same
    ''' cached where parameters.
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
    ''' Uses the same lazy, cache-per-column pattern as WhereClause. Parameters are sent to
    ''' Query.AddAggregateParameter, which receives no table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read creates a new AggregateParameter for its column and registers it, so two reads
        ''' of one property add two aggregate entries.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Built from the column name and its Parameters entry only; unlike the where
                    ' tear-off, no operand is supplied.
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CodFrm_fec, Parameters.CodFrm_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPasta_fec, Parameters.NumPasta_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoPasta_fec, Parameters.TipoPasta_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEtc_fec, Parameters.NumEtc_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExtEstrut_fec, Parameters.IntExtEstrut_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.IntExtPasta_fec, Parameters.IntExtPasta_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_fec, Parameters.UsrCad_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_fec, Parameters.DataCad_fec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back-reference to the owning AggregateClause, used to reach its entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Created once per AggregateClause and reused for every first-read registration below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Caches the first registered aggregate parameter for the column; later reads return it
        ''' until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _CodFrm_fec_W Is Nothing Then
                    _CodFrm_fec_W = TearOff.CodFrm_fec
                End If
                Return _CodFrm_fec_W
            End Get
        End Property

        Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumPasta_fec_W Is Nothing Then
                    _NumPasta_fec_W = TearOff.NumPasta_fec
                End If
                Return _NumPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _TipoPasta_fec_W Is Nothing Then
                    _TipoPasta_fec_W = TearOff.TipoPasta_fec
                End If
                Return _TipoPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumEtc_fec_W Is Nothing Then
                    _NumEtc_fec_W = TearOff.NumEtc_fec
                End If
                Return _NumEtc_fec_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _IntExtEstrut_fec_W Is Nothing Then
                    _IntExtEstrut_fec_W = TearOff.IntExtEstrut_fec
                End If
                Return _IntExtEstrut_fec_W
            End Get
        End Property

        Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _IntExtPasta_fec_W Is Nothing Then
                    _IntExtPasta_fec_W = TearOff.IntExtPasta_fec
                End If
                Return _IntExtPasta_fec_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrCad_fec_W Is Nothing Then
                    _UsrCad_fec_W = TearOff.UsrCad_fec
                End If
                Return _UsrCad_fec_W
            End Get
        End Property

        Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_fec_W Is Nothing Then
                    _DataCad_fec_W = TearOff.DataCad_fec
                End If
                Return _DataCad_fec_W
            End Get
        End Property

        ''' <summary>
        ''' Drops every cached aggregate parameter and flushes the query's aggregate list, so the
        ''' next column read registers a fresh entry and no stale aggregate stays in the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodFrm_fec_W = Nothing
            _NumPasta_fec_W = Nothing
            _TipoPasta_fec_W = Nothing
            _NumEtc_fec_W = Nothing
            _IntExtEstrut_fec_W = Nothing
            _IntExtPasta_fec_W = Nothing
            _UsrCad_fec_W = Nothing
            _DataCad_fec_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _CodFrm_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumPasta_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _TipoPasta_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumEtc_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _IntExtEstrut_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _IntExtPasta_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrCad_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCad_fec_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    End Class

    ''' <summary>
    ''' Created on first read and kept, so all callers share one set of cached aggregate parameters.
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
    ''' Wraps one JoinParameter from the Joins list and exposes its conditions per column. The
    ''' conditions live in the JoinParameter's JoinConditions dictionary keyed by column name; this
    ''' wrapper only caches references to them.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties look the condition up first.
        ''' They create and add one only when the column key is absent, so repeated reads never
        ''' duplicate a condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' The key is the bare column name, the same form that AddJoinCondition
                    ' produces when no other join clause is given.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFrm_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodFrm_fec)
                    Else
                        ' A new condition gets operand Equal, an empty third argument, False,
                        ' Nothing and the literal table name FormularioEstrutCons rather than
                        ' QuerySource.
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodFrm_fec, Parameters.CodFrm_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPasta_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumPasta_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPasta_fec, Parameters.NumPasta_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPasta_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoPasta_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoPasta_fec, Parameters.TipoPasta_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEtc_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumEtc_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEtc_fec, Parameters.NumEtc_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtEstrut_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.IntExtEstrut_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExtEstrut_fec, Parameters.IntExtEstrut_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.IntExtPasta_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.IntExtPasta_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.IntExtPasta_fec, Parameters.IntExtPasta_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_fec, Parameters.UsrCad_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_fec) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_fec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_fec, Parameters.DataCad_fec, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "FormularioEstrutCons")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary all lookups and additions go
            ''' through.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Built over the JoinParameter once. Its properties read the dictionary live, so it keeps
        ''' working after ClearJoinConditions empties that dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Asks the JoinParameter to include a column of the joined table in the result; the name
        ''' is passed through unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the joined-table result columns; join conditions are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached column reference together. Clearing only the
        ''' dictionary would let the column properties keep returning conditions that no longer
        ''' belong to the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodFrm_fec_J = Nothing
            Me._NumPasta_fec_J = Nothing
            Me._TipoPasta_fec_J = Nothing
            Me._NumEtc_fec_J = Nothing
            Me._IntExtEstrut_fec_J = Nothing
            Me._IntExtPasta_fec_J = Nothing
            Me._UsrCad_fec_J = Nothing
            Me._DataCad_fec_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition keyed on a column of another join, or on a bare column name when
        ''' FromJoinClause is Nothing. If that key is already present, the existing condition is
        ''' returned instead.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                         ByVal ColumnParameter As UAUADODB.Parameter, _
                                         Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal _
                                        ) As Talledex.UAU.DAL.JoinCondition
            Dim join As Talledex.UAU.DAL.JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                ' The key is the parameter name without its @. For example, @NumPasta_fec gives
                ' NumPasta_fec, the key the column properties use, so that column's existing
                ' condition is returned if there is one.
                key = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source join whose alias is E, the same parameter gives the key
                ' [E].[NumPasta_fec], so equally named columns of different joins stay apart.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                join = Me._joinparameter.JoinConditions(key)
            Else
                ' The operand defaults to Equal; the last argument is Nothing here, where the
                ' column properties pass the table name.
                join = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If
            Return join
        End Function

        ''' <summary>
        ''' Caches the condition obtained through TearOff. JoinsProxy.Item returns a new JoinClause
        ''' on each call, so this cache lasts only for this wrapper, but the dictionary lookup finds
        ''' the same condition through any wrapper.
        ''' </summary>
        Public ReadOnly Property CodFrm_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodFrm_fec_J Is Nothing Then
                    _CodFrm_fec_J = TearOff.CodFrm_fec
                End If
                Return _CodFrm_fec_J
            End Get
        End Property

        Public ReadOnly Property NumPasta_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumPasta_fec_J Is Nothing Then
                    _NumPasta_fec_J = TearOff.NumPasta_fec
                End If
                Return _NumPasta_fec_J
            End Get
        End Property

        Public ReadOnly Property TipoPasta_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoPasta_fec_J Is Nothing Then
                    _TipoPasta_fec_J = TearOff.TipoPasta_fec
                End If
                Return _TipoPasta_fec_J
            End Get
        End Property

        Public ReadOnly Property NumEtc_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEtc_fec_J Is Nothing Then
                    _NumEtc_fec_J = TearOff.NumEtc_fec
                End If
                Return _NumEtc_fec_J
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IntExtEstrut_fec_J Is Nothing Then
                    _IntExtEstrut_fec_J = TearOff.IntExtEstrut_fec
                End If
                Return _IntExtEstrut_fec_J
            End Get
        End Property

        Public ReadOnly Property IntExtPasta_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _IntExtPasta_fec_J Is Nothing Then
                    _IntExtPasta_fec_J = TearOff.IntExtPasta_fec
                End If
                Return _IntExtPasta_fec_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_fec_J Is Nothing Then
                    _UsrCad_fec_J = TearOff.UsrCad_fec
                End If
                Return _UsrCad_fec_J
            End Get
        End Property

        Public ReadOnly Property DataCad_fec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_fec_J Is Nothing Then
                    _DataCad_fec_J = TearOff.DataCad_fec
                End If
                Return _DataCad_fec_J
            End Get
        End Property


        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The wrapper takes no ownership beyond holding the reference; the JoinParameter itself
        ''' stays in the JoinsProxy list.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Cached condition references, reset to Nothing by ClearJoinConditions.
        ''' </summary>
        Private _CodFrm_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumPasta_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoPasta_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumEtc_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IntExtEstrut_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _IntExtPasta_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_fec_J As Talledex.UAU.DAL.JoinCondition = Nothing

    End Class

    ''' <summary>
    ''' List of join parameters indexed by joined alias; the Joins property hands the same instance
    ''' to Query.SetJoins.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Returns a fresh JoinClause around the stored JoinParameter for a known alias, or Nothing
        ''' for an unknown one, so callers must test the result before using it.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim join As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    join = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    join = Nothing
                End If
                Return join
            End Get
        End Property
    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                ' Creating the proxy and registering it with SetJoins happen together on first
                ' read, so later reads return a list the query already holds.
                Me.Query.SetJoins(Me._joins)
            End If
            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Properties"


    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.CodFrm_fec
    ''' </summary>
    Public Overridable Property CodFrm_fec As String
        Get
            ' Reads the current row's value by passing the column's Field slot and name to
            ' GetField, then converts it with GetString; the other typed properties follow the
            ' same pattern with their own conversion pair.
            Return MyBase.GetString(MyBase.GetField(fields.CodFrm_fec, ColumnNames.CodFrm_fec))
        End Get
        Set(ByVal Value As String)
            ' Writes through the same GetField lookup, so getter and setter always address the
            ' same column.
            MyBase.SetString(MyBase.GetField(fields.CodFrm_fec, ColumnNames.CodFrm_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.NumPasta_fec
    ''' </summary>
    Public Overridable Property NumPasta_fec As Int32
        Get
            ' NumPasta_fec maps to an Int parameter, so the value is an Int32.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPasta_fec, ColumnNames.NumPasta_fec))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumPasta_fec, ColumnNames.NumPasta_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.TipoPasta_fec
    ''' </summary>
    Public Overridable Property TipoPasta_fec As Byte
        Get
            ' TipoPasta_fec is sent as TinyInt, so values are a Byte in the range 0 to 255.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoPasta_fec, ColumnNames.TipoPasta_fec))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoPasta_fec, ColumnNames.TipoPasta_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.NumEtc_fec
    ''' </summary>
    Public Overridable Property NumEtc_fec As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_fec, ColumnNames.NumEtc_fec))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumEtc_fec, ColumnNames.NumEtc_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.IntExtEstrut_fec
    ''' </summary>
    Public Overridable Property IntExtEstrut_fec As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_fec, ColumnNames.IntExtEstrut_fec))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_fec, ColumnNames.IntExtEstrut_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.IntExtPasta_fec
    ''' </summary>
    Public Overridable Property IntExtPasta_fec As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtPasta_fec, ColumnNames.IntExtPasta_fec))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtPasta_fec, ColumnNames.IntExtPasta_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.UsrCad_fec
    ''' </summary>
    Public Overridable Property UsrCad_fec As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_fec, ColumnNames.UsrCad_fec))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_fec, ColumnNames.UsrCad_fec), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to the column FormularioEstrutCons.DataCad_fec
    ''' </summary>
    Public Overridable Property DataCad_fec As DateTime
        Get
            ' DataCad_fec is sent as DateTime; ValidaDadosNotNull treats its default value as
            ' missing.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_fec, ColumnNames.DataCad_fec))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_fec, ColumnNames.DataCad_fec), Value)
        End Set
    End Property


#End Region

#Region "String Properties"

    Public Overridable Property s_CodFrm_fec As String
        Get
            ' A null column returns an empty string instead of being converted, so callers can
            ' show nulls as blank text.
            If Me.IsColumnNull(ColumnNames.CodFrm_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFrm_fec, ColumnNames.CodFrm_fec))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = treats Nothing as an empty string, so assigning either Nothing or an empty
            ' string sets the column to null; any other text is converted and stored through the
            ' typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodFrm_fec)
            Else
                Me.CodFrm_fec = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPasta_fec As String
        Get
            ' Same null-to-empty rule as s_CodFrm_fec; otherwise the integer is formatted by
            ' GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.NumPasta_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPasta_fec, ColumnNames.NumPasta_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumPasta_fec)
            Else
                ' For example, s_NumPasta_fec = "42" stores 42 through NumPasta_fec after
                ' SetIntegerAsString converts the text, while s_NumPasta_fec = "" makes the column
                ' null.
                Me.NumPasta_fec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPasta_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPasta_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPasta_fec, ColumnNames.TipoPasta_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoPasta_fec)
            Else
                ' Text is converted by SetByteAsString and then stored through the Byte property,
                ' so it must represent a value that fits in a Byte.
                Me.TipoPasta_fec = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEtc_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEtc_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEtc_fec, ColumnNames.NumEtc_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEtc_fec)
            Else
                Me.NumEtc_fec = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExtEstrut_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtEstrut_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_fec, ColumnNames.IntExtEstrut_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtEstrut_fec)
            Else
                Me.IntExtEstrut_fec = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_IntExtPasta_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.IntExtPasta_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExtPasta_fec, ColumnNames.IntExtPasta_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtPasta_fec)
            Else
                Me.IntExtPasta_fec = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_fec, ColumnNames.UsrCad_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_fec)
            Else
                ' Conversion runs through SetStringAsString before the typed setter, just as for
                ' CodFrm_fec.
                Me.UsrCad_fec = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_fec As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_fec) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_fec, ColumnNames.DataCad_fec))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_fec)
            Else
                ' Text is converted by SetDateTimeAsString and then stored through the DateTime
                ' property.
                Me.DataCad_fec = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Commands"

    Protected Overrides Function GetInsertCommand() As Command
        Dim command As Command = New CommandClass
        Dim keys As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder
        command.CommandType = CommandTypeEnum.adCmdText

        ' Parameters arrive in CreateParameters order, which fixes both the column list and the
        ' position of each ? placeholder.
        Me.CreateParameters(command)

        For Each p As UAUADODB.Parameter In command.Parameters
            keys.Append("[")
            ' Column names come from the parameter names with the @ removed, so each Parameters
            ' entry's name must match its column exactly.
            keys.Append(p.Name.Replace("@", ""))
            keys.Append("],")
            values.Append("?,")
        Next

        ' Both builders end in a comma, and CreateParameters always appends eight parameters, so
        ' trimming the last character yields ([CodFrm_fec],[NumPasta_fec],...,[DataCad_fec]) and
        ' eight ? marks.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, keys.ToString(0, keys.Length - 1), values.ToString(0, values.Length - 1))

        Return (command)
    End Function

    ''' <summary>
    ''' Uses the same eight parameters in the same order as the insert; the statement text comes
    ''' from the base GetSQLUpdate, given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim command As Command = New CommandClass
        command.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(command)
        command.CommandText = Me.GetSQLUpdate(command.Parameters)

        Return (command)
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim command As Command = New CommandClass
        command.CommandType = CommandTypeEnum.adCmdText
        ' Only the six key parameters are added, in the order GetPrimaryKeyFields lists the key
        ' columns, which differs from CreateParameters' order.
        command.Parameters.Append(Parameters.CodFrm_fec)
        command.Parameters.Append(Parameters.IntExtEstrut_fec)
        command.Parameters.Append(Parameters.IntExtPasta_fec)
        command.Parameters.Append(Parameters.NumEtc_fec)
        command.Parameters.Append(Parameters.NumPasta_fec)
        command.Parameters.Append(Parameters.TipoPasta_fec)

        ' The command text begins with the declaration text built from the command's parameters;
        ' the DELETE filtered by the base GetWherePrimaryKey is appended after it.
        command.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(command)
        command.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return (command)
    End Function

    ''' <summary>
    ''' Appends all eight column parameters in one fixed order; the insert and update commands rely
    ''' on that order to line up values with their placeholders.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.CodFrm_fec)
        cmd.Parameters.Append(Parameters.NumPasta_fec)
        cmd.Parameters.Append(Parameters.TipoPasta_fec)
        cmd.Parameters.Append(Parameters.NumEtc_fec)
        cmd.Parameters.Append(Parameters.IntExtEstrut_fec)
        cmd.Parameters.Append(Parameters.IntExtPasta_fec)
        cmd.Parameters.Append(Parameters.UsrCad_fec)
        cmd.Parameters.Append(Parameters.DataCad_fec)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Lists six of the eight columns, leaving out UsrCad_fec and DataCad_fec, in the same
        ' order as the delete command and LoadByPrimaryKey.
        Return New String() {ColumnNames.CodFrm_fec, ColumnNames.IntExtEstrut_fec, ColumnNames.IntExtPasta_fec, ColumnNames.NumEtc_fec, ColumnNames.NumPasta_fec, ColumnNames.TipoPasta_fec}
    End Function
#End Region

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. For example,
    ''' Index 3 rewinds and calls MoveNext three times. Zero or a negative index stays on the first
    ''' row. An index at or past RowCount steps RowCount - 1 times from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            Dim i As Integer
            ' With RowCount 0 and Index 0 this branch is taken: Rewind runs and the loop body
            ' never executes, because 0 To -2 is empty.
            For i = 0 To RowCount - 2
                MoveNext()
            Next i
            Exit Sub
        End If
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Dim j As Integer
        Me.Rewind()
        For j = 0 To Index - 1
            Me.MoveNext()
        Next j
    End Sub

#Region "Validação de Dados"


    ''' <summary>
    ''' Only the null checks run. The Catch rethrows as is, so callers receive the
    ''' ExceptionValoresInvalidos raised inside unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Try
            Me.ValidaDadosNotNull(objFormularioEstrutConsInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodFrm_fec As String, ByVal IntExtEstrut_fec As Byte, ByVal IntExtPasta_fec As Byte, ByVal NumEtc_fec As Int32, ByVal NumPasta_fec As Int32, ByVal TipoPasta_fec As Byte)
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field into one comma-separated message instead
    ''' of failing on the first, so a single exception reports all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Dim sMsg As String = ""
        Try
            ' CodFrm_fec and UsrCad_fec count as missing only when Nothing; an empty string passes
            ' this check.
            If objFormularioEstrutConsInfo.CodFrm_fec Is Nothing Then
                sMsg = sMsg & "CodFrm_fec,"
            End If
            If objFormularioEstrutConsInfo.UsrCad_fec Is Nothing Then
                sMsg = sMsg & "UsrCad_fec,"
            End If
            ' #12:00:00 AM# equals the default Date value, so a DataCad_fec that was never
            ' assigned counts as missing.
            If objFormularioEstrutConsInfo.DataCad_fec = #12:00:00 AM# Then
                sMsg = sMsg & "DataCad_fec,"
            End If

            If sMsg <> "" Then
                ' For example, an Info with CodFrm_fec Nothing and DataCad_fec unset throws with
                ' the list CodFrm_fec,DataCad_fec, trailing comma included.
                Throw (New ExceptionValoresInvalidos("", sMsg))
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Insert"

    ''' <summary>
    ''' Validates first, then fills either an already loaded row with the same key or a newly added
    ''' row with all eight Info values.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Try
            Me.ValidaDados(objFormularioEstrutConsInfo)
            ' With no rows loaded the key lookup is skipped and a new row is always added.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objFormularioEstrutConsInfo)
                ' If FindByPrimaryKey leaves the view at EOF, the key was not found and a new row
                ' is added; otherwise the setters below overwrite the row the search landed on.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' The key fields are assigned as well, so on an existing row they are rewritten with
            ' the same values.
            Me.CodFrm_fec = objFormularioEstrutConsInfo.CodFrm_fec
            Me.NumPasta_fec = objFormularioEstrutConsInfo.NumPasta_fec
            Me.TipoPasta_fec = objFormularioEstrutConsInfo.TipoPasta_fec
            Me.NumEtc_fec = objFormularioEstrutConsInfo.NumEtc_fec
            Me.IntExtEstrut_fec = objFormularioEstrutConsInfo.IntExtEstrut_fec
            Me.IntExtPasta_fec = objFormularioEstrutConsInfo.IntExtPasta_fec
            Me.UsrCad_fec = objFormularioEstrutConsInfo.UsrCad_fec
            Me.DataCad_fec = objFormularioEstrutConsInfo.DataCad_fec

        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Try
            Me.ValidaDados(objFormularioEstrutConsInfo)
            ' Validation runs first, so an Info missing CodFrm_fec, UsrCad_fec or DataCad_fec
            ' never reaches the base Insert.
            MyBase.Insert(objFormularioEstrutConsInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"
    Public Sub Alter(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Try
            Me.ValidaDados(objFormularioEstrutConsInfo)
            ' Same order as Insert: the required-field check must pass before the base Alter
            ' receives the Info.
            MyBase.Alter(objFormularioEstrutConsInfo)
        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an Info holding only the six key fields and passes it to the Info overload;
    ''' UsrCad_fec and DataCad_fec keep their defaults, which the delete path does not check.
    ''' </summary>
    Public Sub Delete(ByVal CodFrm_fec As String, ByVal IntExtEstrut_fec As Byte, ByVal IntExtPasta_fec As Byte, ByVal NumEtc_fec As Int32, ByVal NumPasta_fec As Int32, ByVal TipoPasta_fec As Byte)
        Try
            Me.ValidaDELETE(CodFrm_fec, IntExtEstrut_fec, IntExtPasta_fec, NumEtc_fec, NumPasta_fec, TipoPasta_fec)
            Dim o As New FormularioEstrutConsInfo
            o.CodFrm_fec = CodFrm_fec
            o.IntExtEstrut_fec = IntExtEstrut_fec
            o.IntExtPasta_fec = IntExtPasta_fec
            o.NumEtc_fec = NumEtc_fec
            o.NumPasta_fec = NumPasta_fec
            o.TipoPasta_fec = TipoPasta_fec
            Me.Delete(o)
        Catch e As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objFormularioEstrutConsInfo As FormularioEstrutConsInfo)
        Dim FormularioEstrutCons_Repositorio As FormularioEstrutCons = New FormularioEstrutCons
        Try
            Me.ValidaDELETE(objFormularioEstrutConsInfo.CodFrm_fec, objFormularioEstrutConsInfo.IntExtEstrut_fec, objFormularioEstrutConsInfo.IntExtPasta_fec, objFormularioEstrutConsInfo.NumEtc_fec, objFormularioEstrutConsInfo.NumPasta_fec, objFormularioEstrutConsInfo.TipoPasta_fec)
            ' The base Delete runs first. If it throws, the exception leaves before the loaded
            ' rows are touched, so they stay unchanged.
            MyBase.Delete(objFormularioEstrutConsInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored afterwards, so the caller's view comes back once the local row is
                ' removed.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info carrying only the key fields is used for the lookup.
                Dim p As New FormularioEstrutConsInfo
                p.CodFrm_fec = objFormularioEstrutConsInfo.CodFrm_fec
                p.IntExtEstrut_fec = objFormularioEstrutConsInfo.IntExtEstrut_fec
                p.IntExtPasta_fec = objFormularioEstrutConsInfo.IntExtPasta_fec
                p.NumEtc_fec = objFormularioEstrutConsInfo.NumEtc_fec
                p.NumPasta_fec = objFormularioEstrutConsInfo.NumPasta_fec
                p.TipoPasta_fec = objFormularioEstrutConsInfo.TipoPasta_fec
                Me.FindByPrimaryKey(p)
                If Me.DefaultView.EOF = False Then
                    ' Only the current row is deleted from the view, and its change is accepted
                    ' for that row alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch e As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "GetInfo"
    ''' <summary>
    ''' Copies the current row into a new Info object; callers position the cursor first, for
    ''' example with Item.
    ''' </summary>
    Public Function GetInfoData() As FormularioEstrutConsInfo
        Dim objFormularioEstrutConsInfo As FormularioEstrutConsInfo = New FormularioEstrutConsInfo()
        ' Fields are copied unless EOF or BOF is set, as happens when there is no current row. In
        ' that case an Info holding default values is returned, not Nothing.
        If ((Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False)) Then
            objFormularioEstrutConsInfo.CodFrm_fec = Me.CodFrm_fec
            objFormularioEstrutConsInfo.NumPasta_fec = Me.NumPasta_fec
            objFormularioEstrutConsInfo.TipoPasta_fec = Me.TipoPasta_fec
            objFormularioEstrutConsInfo.NumEtc_fec = Me.NumEtc_fec
            objFormularioEstrutConsInfo.IntExtEstrut_fec = Me.IntExtEstrut_fec
            objFormularioEstrutConsInfo.IntExtPasta_fec = Me.IntExtPasta_fec
            objFormularioEstrutConsInfo.UsrCad_fec = Me.UsrCad_fec
            objFormularioEstrutConsInfo.DataCad_fec = Me.DataCad_fec
        End If
        Return objFormularioEstrutConsInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters. Every property read calls CriaADODBAParameter again rather
    ''' than returning a stored parameter.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters


        Public Shared ReadOnly Property CodFrm_fec As UAUADODB.Parameter
            Get
                ' The @ prefix is stripped elsewhere to obtain the column name, so the name must
                ' stay equal to @ plus the ColumnNames constant; 150 is the VarChar size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodFrm_fec", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property NumPasta_fec As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-size types Int, TinyInt and DateTime.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPasta_fec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPasta_fec As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPasta_fec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEtc_fec As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEtc_fec", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtEstrut_fec As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_fec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IntExtPasta_fec As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@IntExtPasta_fec", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_fec As UAUADODB.Parameter
            Get
                ' UsrCad_fec is a VarChar of size 8, shorter than the 150 given to CodFrm_fec.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_fec", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_fec As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_fec", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constant names used as keys for GetField, IsColumnNull, SetColumnNull and the where,
    ''' aggregate and join clauses; each must match the name inside its Parameters entry without the
    ''' @.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const CodFrm_fec As String = "CodFrm_fec"
        Public Const NumPasta_fec As String = "NumPasta_fec"
        Public Const TipoPasta_fec As String = "TipoPasta_fec"
        Public Const NumEtc_fec As String = "NumEtc_fec"
        Public Const IntExtEstrut_fec As String = "IntExtEstrut_fec"
        Public Const IntExtPasta_fec As String = "IntExtPasta_fec"
        Public Const UsrCad_fec As String = "UsrCad_fec"
        Public Const DataCad_fec As String = "DataCad_fec"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' Plain holder with one Field per column; its properties only get and set the slots, and the
    ''' typed properties pass them to GetField.
    ''' </summary>
    Private Class MyFields
        Private _CodFrm_fec As UAUADODB.Field
        Private _NumPasta_fec As UAUADODB.Field
        Private _TipoPasta_fec As UAUADODB.Field
        Private _NumEtc_fec As UAUADODB.Field
        Private _IntExtEstrut_fec As UAUADODB.Field
        Private _IntExtPasta_fec As UAUADODB.Field
        Private _UsrCad_fec As UAUADODB.Field
        Private _DataCad_fec As UAUADODB.Field

        Public Property CodFrm_fec As UAUADODB.Field
            Get
                Return _CodFrm_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodFrm_fec = Value
            End Set
        End Property

        Public Property NumPasta_fec As UAUADODB.Field
            Get
                Return _NumPasta_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumPasta_fec = Value
            End Set
        End Property

        Public Property TipoPasta_fec As UAUADODB.Field
            Get
                Return _TipoPasta_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoPasta_fec = Value
            End Set
        End Property

        Public Property NumEtc_fec As UAUADODB.Field
            Get
                Return _NumEtc_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEtc_fec = Value
            End Set
        End Property

        Public Property IntExtEstrut_fec As UAUADODB.Field
            Get
                Return _IntExtEstrut_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtEstrut_fec = Value
            End Set
        End Property

        Public Property IntExtPasta_fec As UAUADODB.Field
            Get
                Return _IntExtPasta_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _IntExtPasta_fec = Value
            End Set
        End Property

        Public Property UsrCad_fec As UAUADODB.Field
            Get
                Return _UsrCad_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_fec = Value
            End Set
        End Property

        Public Property DataCad_fec As UAUADODB.Field
            Get
                Return _DataCad_fec
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_fec = Value
            End Set
        End Property
    End Class
#End Region

#Region "FormularioEstrutConsColumnNames"
    ''' <summary>
    ''' COM-visible copy of the column names as instance properties, since the constant-based
    ''' ColumnNames class is marked ComVisible(False); these strings must stay identical to those
    ''' constants.
    ''' </summary>
    <ComClass()> Public Class FormularioEstrutConsColumnNames

        Public ReadOnly Property CodFrm_fec As String
            Get
                ' Returns the same text as ColumnNames.CodFrm_fec; each property below mirrors its
                ' constant the same way.
                Return "CodFrm_fec"
            End Get
        End Property

        Public ReadOnly Property NumPasta_fec As String
            Get
                Return "NumPasta_fec"
            End Get
        End Property

        Public ReadOnly Property TipoPasta_fec As String
            Get
                Return "TipoPasta_fec"
            End Get
        End Property

        Public ReadOnly Property NumEtc_fec As String
            Get
                Return "NumEtc_fec"
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_fec As String
            Get
                Return "IntExtEstrut_fec"
            End Get
        End Property

        Public ReadOnly Property IntExtPasta_fec As String
            Get
                Return "IntExtPasta_fec"
            End Get
        End Property

        Public ReadOnly Property UsrCad_fec As String
            Get
                Return "UsrCad_fec"
            End Get
        End Property

        Public ReadOnly Property DataCad_fec As String
            Get
                Return "DataCad_fec"
            End Get
        End Property

    End Class
#End Region

End Class
