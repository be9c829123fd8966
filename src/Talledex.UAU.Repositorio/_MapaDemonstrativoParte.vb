' Maps the MapaDemonstrativoParte table onto a row-set entity built on SqlClientEntity. It loads
' rows, exposes each of the ten columns as a typed property and as a string property, and builds
' the parameterized INSERT, UPDATE and DELETE commands that the base class asks for. Queries are
' composed through nested helpers: Where, Aggregate and Joins each wrap the entity's Query object
' lazily and register parameters or join conditions on it as their properties are read. Info
' objects carry row values in and out: AddNew and GetInfoData copy between an info object and the
' current row, while Insert, Alter and Delete validate first and then hand the info object to the
' base class.
Option Explicit On
Option Strict On
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex

'''<summary>
''' Encapsulates the 'MapaDemonstrativoParte' table
''' </summary>

Public MustInherit Class _MapaDemonstrativoParte
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' One MyFields holder per entity, created with the entity. Each typed column property below
    ''' passes its matching slot from this holder, together with the column name, to the base
    ''' GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' These three start as Nothing and are built on the first read of Where, Aggregate and Joins.
    ''' An entity that never composes a query never allocates them, and once built, each one lives
    ''' for the rest of the entity's life.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Built on the first call to ColumnNamesCOM and returned unchanged by every later call.
    ''' </summary>
    Private acn As MapaDemonstrativoParteColumnNames

    ''' <summary>
    ''' QuerySource is the table name read by every SQL string built in this class and by each where
    ''' registration. Setting it here guarantees it exists before any load, query helper or command
    ''' builder can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "MapaDemonstrativoParte"
    End Sub

    ''' <summary>
    ''' Adds a row through the base class with no key lookup. The info overload further down can
    ''' instead reuse a row that is already loaded.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Runs an unfiltered SELECT over the whole table with a Nothing parameter list, so no
    ''' parameter declarations are generated. The table name is used unbracketed here, unlike in the
    ''' other SQL built in this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal CodigoDem_mdemp As Int32, ByVal NumMppr_mdemp As Int32, ByVal Parte_mdemp As Int32) As Boolean
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' Adds the values in CodigoDem_mdemp, NumMppr_mdemp, Parte_mdemp order. This matches both
        ' GetPrimaryKeyFields and GetDeleteCommand, so the bound values line up with the key-field
        ' order the base class works from.
        lstParametros.Add(Parameters.CodigoDem_mdemp, CodigoDem_mdemp)
        lstParametros.Add(Parameters.NumMppr_mdemp, NumMppr_mdemp)
        lstParametros.Add(Parameters.Parte_mdemp, Parte_mdemp)

        ' The declaration text that CriaDeclaracaoParametros builds from the dictionary is placed
        ' ahead of the SELECT, so it heads the final command text.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        ' strWhere is still empty when concatenated on the line above, so the statement at that
        ' point ends in "WHERE ". The key condition is filled in here and is joined on only in the
        ' LoadFromSql call.
        strWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL + strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Gives COM callers the column names as a ComClass instance, because the nested ColumnNames
    ''' class is marked ComVisible(False). One instance is cached in acn and reused.
    ''' </summary>
    Public Function ColumnNamesCOM() As MapaDemonstrativoParteColumnNames
        If acn Is Nothing Then
            acn = New MapaDemonstrativoParteColumnNames()
        End If
        Return acn
    End Function

    ''' <summary>
    ''' Lazily creates a single WhereClause bound to this entity. Every read returns the same
    ''' object, so its cached where parameters accumulate on this entity's Query until
    ''' WhereClauseReset is called.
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
    ''' Lazily creates a single AggregateClause bound to this entity. Like Where, it is shared by
    ''' all callers of this entity until AggregateClauseReset clears it.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#Region "Where Clause"
    ''' <summary>
    ''' Adds equality conditions on this table's columns to the entity's Query. Each column has two
    ''' routes. TearOff registers a fresh parameter on every read. The same-named property on this
    ''' class registers one parameter on first read and then returns that cached parameter until
    ''' WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each property builds a WhereParameter for one column with the Equal operand, registers
        ''' it on the owning entity's Query under the entity's QuerySource, and returns it so the
        ''' caller can set its value or operand.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodigoDem_mdemp() As WhereParameter
                Get
                    ' A new parameter is created and registered on every read, with no check for
                    ' an existing one. Reading this property twice therefore puts two separate
                    ' conditions on CodigoDem_mdemp into the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDem_mdemp, Parameters.CodigoDem_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parte_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Parte_mdemp, Parameters.Parte_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMppr_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMppr_mdemp, Parameters.NumMppr_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapLancContabil_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapLancContabil_mdemp, Parameters.CapLancContabil_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstornoCusto_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapEstornoCusto_mdemp, Parameters.CapEstornoCusto_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JurosSobFinanciamento_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.JurosSobFinanciamento_mdemp, Parameters.JurosSobFinanciamento_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDemonstrativo_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDemonstrativo_mdemp, Parameters.TipoDemonstrativo_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLancamento_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLancamento_mdemp, Parameters.TipoLancamento_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarOrcamento_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GerarOrcamento_mdemp, Parameters.GerarOrcamento_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrOrcamento_mdemp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrOrcamento_mdemp, Parameters.DescrOrcamento_mdemp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Created on first use and kept for the life of the clause. The tear-off holds no
        ''' per-column state, only the clause reference, so sharing one instance is enough.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Set only by the TearOff property; WhereClauseReset leaves it in place, which is harmless
        ''' because it caches no parameters.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
#End Region

        ''' <summary>
        ''' Registers a condition only on the first read and returns that same object on later
        ''' reads. Example: setting Where.CodigoDem_mdemp.Value and then reading the property again
        ''' changes the single registered condition instead of adding a second one.
        ''' </summary>
        Public ReadOnly Property CodigoDem_mdemp() As WhereParameter
            Get
                If _CodigoDem_mdemp_W Is Nothing Then
                    _CodigoDem_mdemp_W = TearOff.CodigoDem_mdemp
                End If
                Return _CodigoDem_mdemp_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching pattern as CodigoDem_mdemp: the first read goes through TearOff and
        ''' registers one Parte_mdemp condition, and later reads return it.
        ''' </summary>
        Public ReadOnly Property Parte_mdemp() As WhereParameter
            Get
                If _Parte_mdemp_W Is Nothing Then
                    _Parte_mdemp_W = TearOff.Parte_mdemp
                End If
                Return _Parte_mdemp_W
            End Get
        End Property

        Public ReadOnly Property NumMppr_mdemp() As WhereParameter
            Get
                If _NumMppr_mdemp_W Is Nothing Then
                    _NumMppr_mdemp_W = TearOff.NumMppr_mdemp
                End If
                Return _NumMppr_mdemp_W
            End Get
        End Property

        Public ReadOnly Property CapLancContabil_mdemp() As WhereParameter
            Get
                If _CapLancContabil_mdemp_W Is Nothing Then
                    _CapLancContabil_mdemp_W = TearOff.CapLancContabil_mdemp
                End If
                Return _CapLancContabil_mdemp_W
            End Get
        End Property

        Public ReadOnly Property CapEstornoCusto_mdemp() As WhereParameter
            Get
                If _CapEstornoCusto_mdemp_W Is Nothing Then
                    _CapEstornoCusto_mdemp_W = TearOff.CapEstornoCusto_mdemp
                End If
                Return _CapEstornoCusto_mdemp_W
            End Get
        End Property

        Public ReadOnly Property JurosSobFinanciamento_mdemp() As WhereParameter
            Get
                If _JurosSobFinanciamento_mdemp_W Is Nothing Then
                    _JurosSobFinanciamento_mdemp_W = TearOff.JurosSobFinanciamento_mdemp
                End If
                Return _JurosSobFinanciamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property TipoDemonstrativo_mdemp() As WhereParameter
            Get
                If _TipoDemonstrativo_mdemp_W Is Nothing Then
                    _TipoDemonstrativo_mdemp_W = TearOff.TipoDemonstrativo_mdemp
                End If
                Return _TipoDemonstrativo_mdemp_W
            End Get
        End Property

        Public ReadOnly Property TipoLancamento_mdemp() As WhereParameter
            Get
                If _TipoLancamento_mdemp_W Is Nothing Then
                    _TipoLancamento_mdemp_W = TearOff.TipoLancamento_mdemp
                End If
                Return _TipoLancamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property GerarOrcamento_mdemp() As WhereParameter
            Get
                If _GerarOrcamento_mdemp_W Is Nothing Then
                    _GerarOrcamento_mdemp_W = TearOff.GerarOrcamento_mdemp
                End If
                Return _GerarOrcamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property DescrOrcamento_mdemp() As WhereParameter
            Get
                If _DescrOrcamento_mdemp_W Is Nothing Then
                    _DescrOrcamento_mdemp_W = TearOff.DescrOrcamento_mdemp
                End If
                Return _DescrOrcamento_mdemp_W
            End Get
        End Property


        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old conditions
        ''' in the Query. Flushing only the Query would leave these properties returning parameters
        ''' that are no longer registered, so reading them would never add a condition again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodigoDem_mdemp_W = Nothing
            _Parte_mdemp_W = Nothing
            _NumMppr_mdemp_W = Nothing
            _CapLancContabil_mdemp_W = Nothing
            _CapEstornoCusto_mdemp_W = Nothing
            _JurosSobFinanciamento_mdemp_W = Nothing
            _TipoDemonstrativo_mdemp_W = Nothing
            _TipoLancamento_mdemp_W = Nothing
            _GerarOrcamento_mdemp_W = Nothing
            _DescrOrcamento_mdemp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column. Each slot is Nothing until the matching property is first
        ''' read, and it returns to Nothing on WhereClauseReset.
        ''' </summary>
        Private _CodigoDem_mdemp_W As WhereParameter = Nothing
        Private _Parte_mdemp_W As WhereParameter = Nothing
        Private _NumMppr_mdemp_W As WhereParameter = Nothing
        Private _CapLancContabil_mdemp_W As WhereParameter = Nothing
        Private _CapEstornoCusto_mdemp_W As WhereParameter = Nothing
        Private _JurosSobFinanciamento_mdemp_W As WhereParameter = Nothing
        Private _TipoDemonstrativo_mdemp_W As WhereParameter = Nothing
        Private _TipoLancamento_mdemp_W As WhereParameter = Nothing
        Private _GerarOrcamento_mdemp_W As WhereParameter = Nothing
        Private _DescrOrcamento_mdemp_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. TearOff adds a parameter on every read, while
    ''' the same-named properties on this class add one on first read and cache it until
    ''' AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property builds an AggregateParameter from the column name and its ADO parameter
        ''' and adds it to the owning entity's Query. Unlike the where tear-off, no QuerySource is
        ''' passed to the add call.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodigoDem_mdemp() As AggregateParameter
                Get
                    ' A new aggregate parameter is added on every read, so two reads put two
                    ' aggregates on CodigoDem_mdemp into the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoDem_mdemp, Parameters.CodigoDem_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Parte_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parte_mdemp, Parameters.Parte_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMppr_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMppr_mdemp, Parameters.NumMppr_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapLancContabil_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapLancContabil_mdemp, Parameters.CapLancContabil_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstornoCusto_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapEstornoCusto_mdemp, Parameters.CapEstornoCusto_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property JurosSobFinanciamento_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.JurosSobFinanciamento_mdemp, Parameters.JurosSobFinanciamento_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDemonstrativo_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDemonstrativo_mdemp, Parameters.TipoDemonstrativo_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLancamento_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLancamento_mdemp, Parameters.TipoLancamento_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarOrcamento_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GerarOrcamento_mdemp, Parameters.GerarOrcamento_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrOrcamento_mdemp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrOrcamento_mdemp, Parameters.DescrOrcamento_mdemp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
#End Region

        ''' <summary>
        ''' Adds the CodigoDem_mdemp aggregate once through TearOff and returns the cached parameter
        ''' afterwards, so repeated reads configure a single aggregate.
        ''' </summary>
        Public ReadOnly Property CodigoDem_mdemp() As AggregateParameter
            Get
                If _CodigoDem_mdemp_W Is Nothing Then
                    _CodigoDem_mdemp_W = TearOff.CodigoDem_mdemp
                End If
                Return _CodigoDem_mdemp_W
            End Get
        End Property

        Public ReadOnly Property Parte_mdemp() As AggregateParameter
            Get
                If _Parte_mdemp_W Is Nothing Then
                    _Parte_mdemp_W = TearOff.Parte_mdemp
                End If
                Return _Parte_mdemp_W
            End Get
        End Property

        Public ReadOnly Property NumMppr_mdemp() As AggregateParameter
            Get
                If _NumMppr_mdemp_W Is Nothing Then
                    _NumMppr_mdemp_W = TearOff.NumMppr_mdemp
                End If
                Return _NumMppr_mdemp_W
            End Get
        End Property

        Public ReadOnly Property CapLancContabil_mdemp() As AggregateParameter
            Get
                If _CapLancContabil_mdemp_W Is Nothing Then
                    _CapLancContabil_mdemp_W = TearOff.CapLancContabil_mdemp
                End If
                Return _CapLancContabil_mdemp_W
            End Get
        End Property

        Public ReadOnly Property CapEstornoCusto_mdemp() As AggregateParameter
            Get
                If _CapEstornoCusto_mdemp_W Is Nothing Then
                    _CapEstornoCusto_mdemp_W = TearOff.CapEstornoCusto_mdemp
                End If
                Return _CapEstornoCusto_mdemp_W
            End Get
        End Property

        Public ReadOnly Property JurosSobFinanciamento_mdemp() As AggregateParameter
            Get
                If _JurosSobFinanciamento_mdemp_W Is Nothing Then
                    _JurosSobFinanciamento_mdemp_W = TearOff.JurosSobFinanciamento_mdemp
                End If
                Return _JurosSobFinanciamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property TipoDemonstrativo_mdemp() As AggregateParameter
            Get
                If _TipoDemonstrativo_mdemp_W Is Nothing Then
                    _TipoDemonstrativo_mdemp_W = TearOff.TipoDemonstrativo_mdemp
                End If
                Return _TipoDemonstrativo_mdemp_W
            End Get
        End Property

        Public ReadOnly Property TipoLancamento_mdemp() As AggregateParameter
            Get
                If _TipoLancamento_mdemp_W Is Nothing Then
                    _TipoLancamento_mdemp_W = TearOff.TipoLancamento_mdemp
                End If
                Return _TipoLancamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property GerarOrcamento_mdemp() As AggregateParameter
            Get
                If _GerarOrcamento_mdemp_W Is Nothing Then
                    _GerarOrcamento_mdemp_W = TearOff.GerarOrcamento_mdemp
                End If
                Return _GerarOrcamento_mdemp_W
            End Get
        End Property

        Public ReadOnly Property DescrOrcamento_mdemp() As AggregateParameter
            Get
                If _DescrOrcamento_mdemp_W Is Nothing Then
                    _DescrOrcamento_mdemp_W = TearOff.DescrOrcamento_mdemp
                End If
                Return _DescrOrcamento_mdemp_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached aggregate parameter and flushes the Query's aggregate list together,
        ''' for the same reason as WhereClauseReset: either step alone leaves the caches and the
        ''' Query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodigoDem_mdemp_W = Nothing
            _Parte_mdemp_W = Nothing
            _NumMppr_mdemp_W = Nothing
            _CapLancContabil_mdemp_W = Nothing
            _CapEstornoCusto_mdemp_W = Nothing
            _JurosSobFinanciamento_mdemp_W = Nothing
            _TipoDemonstrativo_mdemp_W = Nothing
            _TipoLancamento_mdemp_W = Nothing
            _GerarOrcamento_mdemp_W = Nothing
            _DescrOrcamento_mdemp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Cache slots for the aggregate parameters, one per column, all Nothing until first read
        ''' and after each reset.
        ''' </summary>
        Private _CodigoDem_mdemp_W As AggregateParameter = Nothing
        Private _Parte_mdemp_W As AggregateParameter = Nothing
        Private _NumMppr_mdemp_W As AggregateParameter = Nothing
        Private _CapLancContabil_mdemp_W As AggregateParameter = Nothing
        Private _CapEstornoCusto_mdemp_W As AggregateParameter = Nothing
        Private _JurosSobFinanciamento_mdemp_W As AggregateParameter = Nothing
        Private _TipoDemonstrativo_mdemp_W As AggregateParameter = Nothing
        Private _TipoLancamento_mdemp_W As AggregateParameter = Nothing
        Private _GerarOrcamento_mdemp_W As AggregateParameter = Nothing
        Private _DescrOrcamento_mdemp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

#End Region

    ''' <summary>
    ''' Builds a positional INSERT over all ten columns. The column list and the "?" placeholders
    ''' are both generated from the same parameter collection, so the placeholders bind in
    ''' CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As UAUADODB.Command = New Command()
        Dim names As StringBuilder = New StringBuilder
        Dim values As StringBuilder = New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters always appends ten parameters, so neither builder is empty when its
        ' trailing comma is cut off below. An empty builder would make ToString(0, -1) throw.
        Me.CreateParameters(cmd)
        For Each objParameter As UAUADODB.Parameter In cmd.Parameters
            names.Append("[")
            ' Strips the "@" prefix to turn a parameter name into a column name. Example:
            ' "@Parte_mdemp" becomes "[Parte_mdemp],". After ten passes, the trailing comma is
            ' dropped and the values list is ten "?" marks separated by nine commas.
            names.Append(objParameter.Name.Replace("@", ""))
            names.Append("],")
            values.Append("?,")
        Next

        ' chop the trailing commas off
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Fills the command with the same ten parameters as the insert, in CreateParameters order, and
    ''' lets the base GetSQLUpdate build the statement text from that collection. Reordering
    ''' CreateParameters therefore changes what GetSQLUpdate receives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes one row by its three-part key. The statement is built from the parameter
    ''' declarations followed by DELETE ... WHERE and the base GetWherePrimaryKey condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim names As StringBuilder = New StringBuilder

        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Key parameters are appended in CodigoDem_mdemp, NumMppr_mdemp, Parte_mdemp order,
        ' matching GetPrimaryKeyFields and LoadByPrimaryKey rather than the column order used by
        ' CreateParameters.
        cmd.Parameters.Append(Parameters.CodigoDem_mdemp)
        cmd.Parameters.Append(Parameters.NumMppr_mdemp)
        cmd.Parameters.Append(Parameters.Parte_mdemp)
        ' The Command overload of CriaDeclaracaoParametros is used here, and its result becomes
        ' the start of CommandText before the DELETE is appended.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in declaration order, with the key columns first in
    ''' CodigoDem_mdemp, Parte_mdemp, NumMppr_mdemp order. Both the INSERT column list and the
    ''' UPDATE built by GetSQLUpdate follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.CodigoDem_mdemp)
        cmd.Parameters.Append(Parameters.Parte_mdemp)
        cmd.Parameters.Append(Parameters.NumMppr_mdemp)
        cmd.Parameters.Append(Parameters.CapLancContabil_mdemp)
        cmd.Parameters.Append(Parameters.CapEstornoCusto_mdemp)
        cmd.Parameters.Append(Parameters.JurosSobFinanciamento_mdemp)
        cmd.Parameters.Append(Parameters.TipoDemonstrativo_mdemp)
        cmd.Parameters.Append(Parameters.TipoLancamento_mdemp)
        cmd.Parameters.Append(Parameters.GerarOrcamento_mdemp)
        cmd.Parameters.Append(Parameters.DescrOrcamento_mdemp)

    End Sub

    ''' <summary>
    ''' The three key columns, in the order shared by LoadByPrimaryKey and GetDeleteCommand. The
    ''' names must equal the ColumnNames constants for the base class to match them to fields.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodigoDem_mdemp", "NumMppr_mdemp", "Parte_mdemp"}
    End Function

    ''' <summary>
    ''' Traz o row com base no Index informado
    ''' </summary>
    ''' <param name="Index"></param>
    ''' <remarks></remarks>
    Public Sub Item(ByVal Index As Int32)

        ' Moves the cursor to the zero-based row Index by rewinding and stepping forward.
        ' Index past the last row steps RowCount - 1 times and leaves the cursor on the
        ' last row. Zero or a negative Index leaves it on the first row. Example: with 5
        ' rows, Item(2) makes two MoveNext calls and lands on the third row, while Item(7)
        ' makes four.
        If Index >= MyBase.RowCount Then
            Me.Rewind()
            For i As Int32 = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i As Int32 = 0 To Index - 1
                Me.MoveNext()
            Next

        End If
    End Sub

#Region "Joins"

    ''' <summary>
    ''' Builds the JoinsProxy on first read and hands it to Query.SetJoins in the same step, so the
    ''' Query always holds the proxy that this property returns. Later reads skip SetJoins.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' A join list keyed by joined alias. The typed indexer wraps the stored JoinParameter in this
    ''' table's JoinClause so its column properties are available.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers must check the
        ''' result. A known alias gets a new JoinClause wrapper on every call. Only the
        ''' JoinParameter inside it is shared between calls, so wrapper-level caches do not carry
        ''' over.
        ''' </summary>
        Public Overloads Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

#End Region

#Region "Validação do Objeto antes do Insert e Update"
    ''' <summary>
    ''' Every info-based write path (AddNew, Insert and Alter) calls this first, so a check added to
    ''' ValidaDadosNotNull applies to all three. The bare Throw rethrows with the original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)
        Try
            ValidaDadosNotNull(objMapaDemonstrativoParteInfo)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called with the three key values before any removal. Delete by keys calls it and then calls
    ''' Delete by info, which calls it again with the same values.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal CodigoDem_mdemp As Int32, ByVal NumMppr_mdemp As Int32, ByVal Parte_mdemp As Int32)

        Try

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Messages are collected into strMsgErro and raised together as one ExceptionValoresInvalidos
    ''' only when the text is not empty. With no messages, the method returns normally.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)
        Dim strMsgErro As String
        strMsgErro = ""

        Try

            If strMsgErro <> "" Then
                Throw (New ExceptionValoresInvalidos("strMsgErro", strMsgErro))
            Else
                Return
            End If

        Catch
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies an info object into the row set. When a row with the same key is already loaded, that
    ''' row is overwritten instead of a duplicate being added. Validation runs first, so a
    ''' validation failure leaves the row set untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)

        Try

            ValidaDados(objMapaDemonstrativoParteInfo)

            ' With no rows loaded, there is nothing to search, so a row is added directly.
            ' Otherwise, the FindByPrimaryKey result is read from DefaultView.EOF. EOF means no
            ' match, so a row is added. Any other position means the row the lookup left current
            ' is the one filled in below.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objMapaDemonstrativoParteInfo)
                If (Me.DefaultView.EOF = True) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key columns are copied unconditionally. For a matched row, the values written equal
            ' the key that was just found, so the row keeps its key.
            Me.CodigoDem_mdemp = objMapaDemonstrativoParteInfo.CodigoDem_mdemp
            Me.Parte_mdemp = objMapaDemonstrativoParteInfo.Parte_mdemp
            Me.NumMppr_mdemp = objMapaDemonstrativoParteInfo.NumMppr_mdemp

            ' Three columns are nullable on this path: CapLancContabil_mdemp,
            ' CapEstornoCusto_mdemp and DescrOrcamento_mdemp. A null in the info object becomes a
            ' null in the row instead of being read through the typed getter.
            If objMapaDemonstrativoParteInfo.IsColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.CapLancContabil_mdemp) Then
                Me.SetColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.CapLancContabil_mdemp)
            Else
                Me.CapLancContabil_mdemp = objMapaDemonstrativoParteInfo.CapLancContabil_mdemp
            End If

            If objMapaDemonstrativoParteInfo.IsColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.CapEstornoCusto_mdemp) Then
                Me.SetColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.CapEstornoCusto_mdemp)
            Else
                Me.CapEstornoCusto_mdemp = objMapaDemonstrativoParteInfo.CapEstornoCusto_mdemp
            End If

            ' JurosSobFinanciamento_mdemp, TipoDemonstrativo_mdemp, TipoLancamento_mdemp and
            ' GerarOrcamento_mdemp are copied without a null check, so whatever the info object's
            ' typed getters return is written.
            Me.JurosSobFinanciamento_mdemp = objMapaDemonstrativoParteInfo.JurosSobFinanciamento_mdemp

            Me.TipoDemonstrativo_mdemp = objMapaDemonstrativoParteInfo.TipoDemonstrativo_mdemp

            Me.TipoLancamento_mdemp = objMapaDemonstrativoParteInfo.TipoLancamento_mdemp

            Me.GerarOrcamento_mdemp = objMapaDemonstrativoParteInfo.GerarOrcamento_mdemp

            If objMapaDemonstrativoParteInfo.IsColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.DescrOrcamento_mdemp) Then
                Me.SetColumnNull(objMapaDemonstrativoParteInfo.ColumnNames.DescrOrcamento_mdemp)
            Else
                Me.DescrOrcamento_mdemp = objMapaDemonstrativoParteInfo.DescrOrcamento_mdemp
            End If

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info object and then passes it to the base Insert, which uses GetInsertCommand
    ''' above. An exception from either step reaches the caller unchanged.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)

        Try

            ValidaDados(objMapaDemonstrativoParteInfo)

            MyBase.Insert(objMapaDemonstrativoParteInfo)

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info object and then passes it to the base Alter, which uses GetUpdateCommand
    ''' above. An exception from either step reaches the caller unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)

        Try

            ValidaDados(objMapaDemonstrativoParteInfo)

            MyBase.Alter(objMapaDemonstrativoParteInfo)

        Catch
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds an info object holding only the three key values and routes it through the info
    ''' overload. The database delete and the local row removal therefore follow one path whichever
    ''' overload is called.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodigoDem_mdemp As Integer, ByVal NumMppr_mdemp As Integer, ByVal Parte_mdemp As Integer)

        Try

            ValidaDELETE(CodigoDem_mdemp, NumMppr_mdemp, Parte_mdemp)

            Dim objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo = New MapaDemonstrativoParteInfo()
            objMapaDemonstrativoParteInfo.CodigoDem_mdemp = CodigoDem_mdemp
            objMapaDemonstrativoParteInfo.NumMppr_mdemp = NumMppr_mdemp
            objMapaDemonstrativoParteInfo.Parte_mdemp = Parte_mdemp

            Me.Delete(objMapaDemonstrativoParteInfo)

        Catch
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the same key from the rows held in
    ''' memory, so the loaded row set stays in step with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo)

        Dim objMapaDemonstrativoParte As MapaDemonstrativoParte = New MapaDemonstrativoParte

        Try
            ValidaDELETE(objMapaDemonstrativoParteInfo.CodigoDem_mdemp, objMapaDemonstrativoParteInfo.NumMppr_mdemp, objMapaDemonstrativoParteInfo.Parte_mdemp)

            ' The base delete runs before any local change. If it throws, the catch rethrows and
            ' the in-memory rows are left as they were.
            MyBase.Delete(objMapaDemonstrativoParteInfo)

            ' The local cleanup runs only when rows are loaded. With an empty row set, there is
            ' nothing to find or restore.
            If Me.RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the key lookup and
                ' row removal. FindByPrimaryKey moves the cursor, so these steps must stay between
                ' the two calls.
                Me.ArmazenarPosicaoEFiltro()

                ' Esta linha eh gerada devido ao bug do ADO DOTNET
                ' Ja que nao podemos arrumar, apenas passando uma instancia para o dao
                ' a ser deletado da concorrencia que ja nao esta mais na view ja foi deletado, mas o dbconcorrencia o mantem
                Dim objInfo As MapaDemonstrativoParteInfo = New MapaDemonstrativoParteInfo()

                objInfo.CodigoDem_mdemp = objMapaDemonstrativoParteInfo.CodigoDem_mdemp
                objInfo.NumMppr_mdemp = objMapaDemonstrativoParteInfo.NumMppr_mdemp
                objInfo.Parte_mdemp = objMapaDemonstrativoParteInfo.Parte_mdemp

                ' The lookup uses a separate info object holding only the key. A row that is
                ' absent locally leaves DefaultView at EOF, and nothing is removed.
                Me.FindByPrimaryKey(objInfo)
                If Me.DefaultView.EOF = False Then
                    ' Only the current row is deleted, and only its change is accepted
                    ' (adAffectCurrent). Other pending edits in the row set are left alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    ' -------------------------------------------------
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the bracket opened before the lookup is
                ' always closed.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. If the row set is at BOF or at EOF, so
    ''' that there is no current row, the info object comes back with no fields assigned.
    ''' </summary>
    Public Function GetInfoData() As MapaDemonstrativoParteInfo

        ' Created before the position check, so a caller always receives an object, even when no
        ' row is current.
        Dim objMapaDemonstrativoParteInfo As MapaDemonstrativoParteInfo = New MapaDemonstrativoParteInfo

        ' The check uses AndAlso, so a row set is read only when it is at neither BOF nor EOF.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            objMapaDemonstrativoParteInfo.CodigoDem_mdemp = Me.CodigoDem_mdemp

            objMapaDemonstrativoParteInfo.Parte_mdemp = Me.Parte_mdemp

            objMapaDemonstrativoParteInfo.NumMppr_mdemp = Me.NumMppr_mdemp

            ' For the three nullable columns, a null in the row leaves the matching info field
            ' unassigned instead of copying a value read through the typed getter.
            If Not IsColumnNull("CapLancContabil_mdemp") Then
                objMapaDemonstrativoParteInfo.CapLancContabil_mdemp = Me.CapLancContabil_mdemp
            End If

            If Not IsColumnNull("CapEstornoCusto_mdemp") Then
                objMapaDemonstrativoParteInfo.CapEstornoCusto_mdemp = Me.CapEstornoCusto_mdemp
            End If

            ' These four columns are read through their typed getters with no null check.
            objMapaDemonstrativoParteInfo.JurosSobFinanciamento_mdemp = Me.JurosSobFinanciamento_mdemp

            objMapaDemonstrativoParteInfo.TipoDemonstrativo_mdemp = Me.TipoDemonstrativo_mdemp

            objMapaDemonstrativoParteInfo.TipoLancamento_mdemp = Me.TipoLancamento_mdemp

            objMapaDemonstrativoParteInfo.GerarOrcamento_mdemp = Me.GerarOrcamento_mdemp

            If Not IsColumnNull("DescrOrcamento_mdemp") Then
                objMapaDemonstrativoParteInfo.DescrOrcamento_mdemp = Me.DescrOrcamento_mdemp
            End If

        End If

        Return objMapaDemonstrativoParteInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Supplies one ADO parameter per column. The parameter name is the column name with an "@"
    ''' prefix, and the SQL type and size match the typed property of the same name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property CodigoDem_mdemp As UAUADODB.Parameter
            Get
                ' Each read calls CriaADODBAParameter again instead of returning a stored
                ' instance, so every command that appends this property gets its own call's
                ' result.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoDem_mdemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Parte_mdemp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Parte_mdemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMppr_mdemp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMppr_mdemp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapLancContabil_mdemp As UAUADODB.Parameter
            Get
                ' VarChar of size 30; CapEstornoCusto_mdemp below uses the same size, while
                ' DescrOrcamento_mdemp uses 255. Fixed-size types here pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@CapLancContabil_mdemp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property CapEstornoCusto_mdemp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapEstornoCusto_mdemp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property JurosSobFinanciamento_mdemp As UAUADODB.Parameter
            Get
                ' Bit parameter, paired with the Boolean JurosSobFinanciamento_mdemp property.
                ' GerarOrcamento_mdemp uses the same mapping.
                Return UAUADODBUtil.CriaADODBAParameter("@JurosSobFinanciamento_mdemp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDemonstrativo_mdemp As UAUADODB.Parameter
            Get
                ' TinyInt parameter, paired with the Byte TipoDemonstrativo_mdemp property.
                ' TipoLancamento_mdemp uses the same mapping.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoDemonstrativo_mdemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLancamento_mdemp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLancamento_mdemp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarOrcamento_mdemp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarOrcamento_mdemp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescrOrcamento_mdemp As UAUADODB.Parameter
            Get
                ' The longest text column. VarChar of size 255, paired with the String
                ' DescrOrcamento_mdemp property.
                Return UAUADODBUtil.CriaADODBAParameter("@DescrOrcamento_mdemp", SqlDbType.VarChar, 255)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    '''<summary>
    ''' Property to provide dynamic access to this Entity's fields in code
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' Each constant equals the table's column name. The strings are used for field lookup,
        ''' null checks, where and aggregate parameters, and as the join-condition keys in
        ''' TearOffJoinParameter.
        ''' </summary>
        Public Const CodigoDem_mdemp As String = "CodigoDem_mdemp"
        Public Const Parte_mdemp As String = "Parte_mdemp"
        Public Const NumMppr_mdemp As String = "NumMppr_mdemp"
        Public Const CapLancContabil_mdemp As String = "CapLancContabil_mdemp"
        Public Const CapEstornoCusto_mdemp As String = "CapEstornoCusto_mdemp"
        Public Const JurosSobFinanciamento_mdemp As String = "JurosSobFinanciamento_mdemp"
        Public Const TipoDemonstrativo_mdemp As String = "TipoDemonstrativo_mdemp"
        Public Const TipoLancamento_mdemp As String = "TipoLancamento_mdemp"
        Public Const GerarOrcamento_mdemp As String = "GerarOrcamento_mdemp"
        Public Const DescrOrcamento_mdemp As String = "DescrOrcamento_mdemp"

    End Class

    '''<summary>
    ''' Property to provide strong typed access to this Entity's fields in code
    ''' </summary>
    <ComClass()>
    Public Class MapaDemonstrativoParteColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so COM callers see the same
        ''' strings that .NET callers get from the constants.
        ''' </summary>
        Public ReadOnly Property CodigoDem_mdemp() As String
            Get
                Return ColumnNames.CodigoDem_mdemp
            End Get
        End Property

        Public ReadOnly Property Parte_mdemp() As String
            Get
                Return ColumnNames.Parte_mdemp
            End Get
        End Property

        Public ReadOnly Property NumMppr_mdemp() As String
            Get
                Return ColumnNames.NumMppr_mdemp
            End Get
        End Property

        Public ReadOnly Property CapLancContabil_mdemp() As String
            Get
                Return ColumnNames.CapLancContabil_mdemp
            End Get
        End Property

        Public ReadOnly Property CapEstornoCusto_mdemp() As String
            Get
                Return ColumnNames.CapEstornoCusto_mdemp
            End Get
        End Property

        Public ReadOnly Property JurosSobFinanciamento_mdemp() As String
            Get
                Return ColumnNames.JurosSobFinanciamento_mdemp
            End Get
        End Property

        Public ReadOnly Property TipoDemonstrativo_mdemp() As String
            Get
                Return ColumnNames.TipoDemonstrativo_mdemp
            End Get
        End Property

        Public ReadOnly Property TipoLancamento_mdemp() As String
            Get
                Return ColumnNames.TipoLancamento_mdemp
            End Get
        End Property

        Public ReadOnly Property GerarOrcamento_mdemp() As String
            Get
                Return ColumnNames.GerarOrcamento_mdemp
            End Get
        End Property

        Public ReadOnly Property DescrOrcamento_mdemp() As String
            Get
                Return ColumnNames.DescrOrcamento_mdemp
            End Get
        End Property

    End Class

#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column. Nothing in this class assigns the slots. They are only
    ''' passed, with the column name, to the base GetField by the typed properties.
    ''' </summary>
    Private Class MyFields

        Private _CodigoDem_mdemp As UAUADODB.Field
        Private _Parte_mdemp As UAUADODB.Field
        Private _NumMppr_mdemp As UAUADODB.Field
        Private _CapLancContabil_mdemp As UAUADODB.Field
        Private _CapEstornoCusto_mdemp As UAUADODB.Field
        Private _JurosSobFinanciamento_mdemp As UAUADODB.Field
        Private _TipoDemonstrativo_mdemp As UAUADODB.Field
        Private _TipoLancamento_mdemp As UAUADODB.Field
        Private _GerarOrcamento_mdemp As UAUADODB.Field
        Private _DescrOrcamento_mdemp As UAUADODB.Field

        Public Property CodigoDem_mdemp() As UAUADODB.Field
            Get
                Return _CodigoDem_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodigoDem_mdemp = Value
            End Set
        End Property

        Public Property Parte_mdemp() As UAUADODB.Field
            Get
                Return _Parte_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Parte_mdemp = Value
            End Set
        End Property

        Public Property NumMppr_mdemp() As UAUADODB.Field
            Get
                Return _NumMppr_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumMppr_mdemp = Value
            End Set
        End Property

        Public Property CapLancContabil_mdemp() As UAUADODB.Field
            Get
                Return _CapLancContabil_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CapLancContabil_mdemp = Value
            End Set
        End Property

        Public Property CapEstornoCusto_mdemp() As UAUADODB.Field
            Get
                Return _CapEstornoCusto_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CapEstornoCusto_mdemp = Value
            End Set
        End Property

        Public Property JurosSobFinanciamento_mdemp() As UAUADODB.Field
            Get
                Return _JurosSobFinanciamento_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _JurosSobFinanciamento_mdemp = Value
            End Set
        End Property

        Public Property TipoDemonstrativo_mdemp() As UAUADODB.Field
            Get
                Return _TipoDemonstrativo_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoDemonstrativo_mdemp = Value
            End Set
        End Property

        Public Property TipoLancamento_mdemp() As UAUADODB.Field
            Get
                Return _TipoLancamento_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoLancamento_mdemp = Value
            End Set
        End Property

        Public Property GerarOrcamento_mdemp() As UAUADODB.Field
            Get
                Return _GerarOrcamento_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _GerarOrcamento_mdemp = Value
            End Set
        End Property

        Public Property DescrOrcamento_mdemp() As UAUADODB.Field
            Get
                Return _DescrOrcamento_mdemp
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DescrOrcamento_mdemp = Value
            End Set
        End Property

    End Class
#End Region

#Region "Where Properties"
    ''' <summary>
    ''' Typed read and write of the current row's column through the base GetInteger and SetInteger,
    ''' with the field located by GetField from the MyFields slot and the column name.
    ''' </summary>
    Public Overridable Property CodigoDem_mdemp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodigoDem_mdemp, ColumnNames.CodigoDem_mdemp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.CodigoDem_mdemp, ColumnNames.CodigoDem_mdemp), Value)
        End Set
    End Property

    Public Overridable Property Parte_mdemp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Parte_mdemp, ColumnNames.Parte_mdemp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Parte_mdemp, ColumnNames.Parte_mdemp), Value)
        End Set
    End Property

    Public Overridable Property NumMppr_mdemp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMppr_mdemp, ColumnNames.NumMppr_mdemp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumMppr_mdemp, ColumnNames.NumMppr_mdemp), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column read and written through the base GetString and SetString. The parameter for
    ''' this column is VarChar of size 30.
    ''' </summary>
    Public Overridable Property CapLancContabil_mdemp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapLancContabil_mdemp, ColumnNames.CapLancContabil_mdemp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapLancContabil_mdemp, ColumnNames.CapLancContabil_mdemp), Value)
        End Set
    End Property

    Public Overridable Property CapEstornoCusto_mdemp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapEstornoCusto_mdemp, ColumnNames.CapEstornoCusto_mdemp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapEstornoCusto_mdemp, ColumnNames.CapEstornoCusto_mdemp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column, matching the Bit parameter type, read and written through the base
    ''' GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property JurosSobFinanciamento_mdemp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.JurosSobFinanciamento_mdemp, ColumnNames.JurosSobFinanciamento_mdemp))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.JurosSobFinanciamento_mdemp, ColumnNames.JurosSobFinanciamento_mdemp), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column, matching the TinyInt parameter type, read and written through the base GetByte
    ''' and SetByte.
    ''' </summary>
    Public Overridable Property TipoDemonstrativo_mdemp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDemonstrativo_mdemp, ColumnNames.TipoDemonstrativo_mdemp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoDemonstrativo_mdemp, ColumnNames.TipoDemonstrativo_mdemp), Value)
        End Set
    End Property

    Public Overridable Property TipoLancamento_mdemp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoLancamento_mdemp, ColumnNames.TipoLancamento_mdemp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoLancamento_mdemp, ColumnNames.TipoLancamento_mdemp), Value)
        End Set
    End Property

    Public Overridable Property GerarOrcamento_mdemp() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.GerarOrcamento_mdemp, ColumnNames.GerarOrcamento_mdemp))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.GerarOrcamento_mdemp, ColumnNames.GerarOrcamento_mdemp), Value)
        End Set
    End Property

    Public Overridable Property DescrOrcamento_mdemp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrOrcamento_mdemp, ColumnNames.DescrOrcamento_mdemp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrOrcamento_mdemp, ColumnNames.DescrOrcamento_mdemp), Value)
        End Set
    End Property


    ''' <summary>
    ''' The string form maps a null column to String.Empty on read. On write, String.Empty sets the
    ''' column to null and any other text is converted by SetIntegerAsString and stored through
    ''' CodigoDem_mdemp.
    ''' </summary>
    Public Overridable Property s_CodigoDem_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoDem_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodigoDem_mdemp, ColumnNames.CodigoDem_mdemp))
        End Get
        Set(ByVal Value As String)
            ' Compares with String.Empty, so only "" marks the column null. Text of spaces goes to
            ' the conversion below.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoDem_mdemp)
            Else
                ' Conversion goes through the base SetIntegerAsString, and the result is assigned
                ' via the typed property, so the write takes the same path as a direct
                ' CodigoDem_mdemp assignment.
                Me.CodigoDem_mdemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Parte_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Parte_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Parte_mdemp, ColumnNames.Parte_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Parte_mdemp)
            Else
                Me.Parte_mdemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumMppr_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumMppr_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMppr_mdemp, ColumnNames.NumMppr_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumMppr_mdemp)
            Else
                Me.NumMppr_mdemp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" means null here, an empty string cannot be stored in CapLancContabil_mdemp
    ''' through this property. Example: s_CapLancContabil_mdemp = "" leaves the column null, and
    ''' reading it back returns "".
    ''' </summary>
    Public Overridable Property s_CapLancContabil_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.CapLancContabil_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CapLancContabil_mdemp, ColumnNames.CapLancContabil_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapLancContabil_mdemp)
            Else
                Me.CapLancContabil_mdemp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CapEstornoCusto_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.CapEstornoCusto_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CapEstornoCusto_mdemp, ColumnNames.CapEstornoCusto_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CapEstornoCusto_mdemp)
            Else
                Me.CapEstornoCusto_mdemp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column in string form: null reads as String.Empty, and other text goes through
    ''' SetBooleanAsString before being assigned to JurosSobFinanciamento_mdemp.
    ''' </summary>
    Public Overridable Property s_JurosSobFinanciamento_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.JurosSobFinanciamento_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.JurosSobFinanciamento_mdemp, ColumnNames.JurosSobFinanciamento_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.JurosSobFinanciamento_mdemp)
            Else
                Me.JurosSobFinanciamento_mdemp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column in string form: "" sets the column null, and other text goes through
    ''' SetByteAsString before the typed setter.
    ''' </summary>
    Public Overridable Property s_TipoDemonstrativo_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDemonstrativo_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDemonstrativo_mdemp, ColumnNames.TipoDemonstrativo_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoDemonstrativo_mdemp)
            Else
                Me.TipoDemonstrativo_mdemp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoLancamento_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoLancamento_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoLancamento_mdemp, ColumnNames.TipoLancamento_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoLancamento_mdemp)
            Else
                Me.TipoLancamento_mdemp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarOrcamento_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.GerarOrcamento_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.GerarOrcamento_mdemp, ColumnNames.GerarOrcamento_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.GerarOrcamento_mdemp)
            Else
                Me.GerarOrcamento_mdemp = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrOrcamento_mdemp() As String
        Get
            If Me.IsColumnNull(ColumnNames.DescrOrcamento_mdemp) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrOrcamento_mdemp, ColumnNames.DescrOrcamento_mdemp))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DescrOrcamento_mdemp)
            Else
                Me.DescrOrcamento_mdemp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the join list and adds join conditions on this table's
    ''' columns to it. The conditions live in the JoinParameter's dictionary; this wrapper only
    ''' caches references to them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Both result-column methods act on the wrapped JoinParameter, so their effect outlives
        ''' this wrapper and is seen by any later wrapper for the same alias.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached references together. If the cache were kept, a
        ''' property would keep returning a condition that is no longer in the dictionary and would
        ''' never re-add it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._CodigoDem_mdemp_J = Nothing
            Me._Parte_mdemp_J = Nothing
            Me._NumMppr_mdemp_J = Nothing
            Me._CapLancContabil_mdemp_J = Nothing
            Me._CapEstornoCusto_mdemp_J = Nothing
            Me._JurosSobFinanciamento_mdemp_J = Nothing
            Me._TipoDemonstrativo_mdemp_J = Nothing
            Me._TipoLancamento_mdemp_J = Nothing
            Me._GerarOrcamento_mdemp_J = Nothing
            Me._DescrOrcamento_mdemp_J = Nothing
        End Sub

        ' Obter uma Instância do Join Condition
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' Finds or creates a join condition keyed by KeyMap on this join. A second call with
            ' the same key returns the existing condition, and the Operand passed on that call is
            ' not applied.
            Dim clsJoinCondition As JoinCondition
            Dim KeyMap As String

            ' Without a source clause, the key is the bare column name. Example: "@Parte_mdemp"
            ' gives "Parte_mdemp". With a source clause whose alias is P, it gives
            ' "[P].[Parte_mdemp]".
            If FromJoinClause Is Nothing Then
                KeyMap = ColumnParameter.Name.Replace("@", "")
            Else
                KeyMap = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The bare-name key is the same one the tear-off uses below. A condition already
            ' created through a tear-off property is therefore returned here instead of a
            ' duplicate being made.
            If (Me._joinparameter.JoinConditions.ContainsKey(KeyMap)) Then

                clsJoinCondition = Me._joinparameter.JoinConditions.Item(KeyMap)
            Else

                ' New conditions built here pass Nothing as the last JoinCondition argument, where
                ' the tear-off properties pass "MapaDemonstrativoParte".
                clsJoinCondition = New JoinCondition(KeyMap, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(clsJoinCondition)
            End If

            Return clsJoinCondition

        End Function

        ''' <summary>
        ''' Fetches the condition through TearOff on first read and caches it. The cache lives only
        ''' in this wrapper, so a fresh wrapper from the JoinsProxy indexer looks the condition up
        ''' again in the dictionary.
        ''' </summary>
        Public ReadOnly Property CodigoDem_mdemp() As JoinCondition
            Get
                If Me._CodigoDem_mdemp_J Is Nothing Then
                    Me._CodigoDem_mdemp_J = TearOff.CodigoDem_mdemp
                End If
                Return Me._CodigoDem_mdemp_J
            End Get
        End Property

        Public ReadOnly Property Parte_mdemp() As JoinCondition
            Get
                If Me._Parte_mdemp_J Is Nothing Then
                    Me._Parte_mdemp_J = TearOff.Parte_mdemp
                End If
                Return Me._Parte_mdemp_J
            End Get
        End Property

        Public ReadOnly Property NumMppr_mdemp() As JoinCondition
            Get
                If Me._NumMppr_mdemp_J Is Nothing Then
                    Me._NumMppr_mdemp_J = TearOff.NumMppr_mdemp
                End If
                Return Me._NumMppr_mdemp_J
            End Get
        End Property

        Public ReadOnly Property CapLancContabil_mdemp() As JoinCondition
            Get
                If Me._CapLancContabil_mdemp_J Is Nothing Then
                    Me._CapLancContabil_mdemp_J = TearOff.CapLancContabil_mdemp
                End If
                Return Me._CapLancContabil_mdemp_J
            End Get
        End Property

        Public ReadOnly Property CapEstornoCusto_mdemp() As JoinCondition
            Get
                If Me._CapEstornoCusto_mdemp_J Is Nothing Then
                    Me._CapEstornoCusto_mdemp_J = TearOff.CapEstornoCusto_mdemp
                End If
                Return Me._CapEstornoCusto_mdemp_J
            End Get
        End Property

        Public ReadOnly Property JurosSobFinanciamento_mdemp() As JoinCondition
            Get
                If Me._JurosSobFinanciamento_mdemp_J Is Nothing Then
                    Me._JurosSobFinanciamento_mdemp_J = TearOff.JurosSobFinanciamento_mdemp
                End If
                Return Me._JurosSobFinanciamento_mdemp_J
            End Get
        End Property

        Public ReadOnly Property TipoDemonstrativo_mdemp() As JoinCondition
            Get
                If Me._TipoDemonstrativo_mdemp_J Is Nothing Then
                    Me._TipoDemonstrativo_mdemp_J = TearOff.TipoDemonstrativo_mdemp
                End If
                Return Me._TipoDemonstrativo_mdemp_J
            End Get
        End Property

        Public ReadOnly Property TipoLancamento_mdemp() As JoinCondition
            Get
                If Me._TipoLancamento_mdemp_J Is Nothing Then
                    Me._TipoLancamento_mdemp_J = TearOff.TipoLancamento_mdemp
                End If
                Return Me._TipoLancamento_mdemp_J
            End Get
        End Property

        Public ReadOnly Property GerarOrcamento_mdemp() As JoinCondition
            Get
                If Me._GerarOrcamento_mdemp_J Is Nothing Then
                    Me._GerarOrcamento_mdemp_J = TearOff.GerarOrcamento_mdemp
                End If
                Return Me._GerarOrcamento_mdemp_J
            End Get
        End Property

        Public ReadOnly Property DescrOrcamento_mdemp() As JoinCondition
            Get
                If Me._DescrOrcamento_mdemp_J Is Nothing Then
                    Me._DescrOrcamento_mdemp_J = TearOff.DescrOrcamento_mdemp
                End If
                Return Me._DescrOrcamento_mdemp_J
            End Get
        End Property

        ''' <summary>
        ''' Each property returns the join condition stored under the bare column name, or creates
        ''' one with the Equal operand and adds it. Repeated reads on the same JoinParameter
        ''' therefore never create a second condition for a column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodigoDem_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    ' The dictionary key is the ColumnNames constant. AddJoinCondition with no
                    ' source clause produces the same key, so both routes share one entry per
                    ' column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoDem_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.CodigoDem_mdemp)
                    Else
                        ' The condition is created with the column name, its ADO parameter, an
                        ' empty string, the Equal operand, False, Nothing, and this table's name
                        ' as the last argument.
                        joincondition = New JoinCondition(ColumnNames.CodigoDem_mdemp, Parameters.CodigoDem_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property Parte_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Parte_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.Parte_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.Parte_mdemp, Parameters.Parte_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property NumMppr_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMppr_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.NumMppr_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.NumMppr_mdemp, Parameters.NumMppr_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property CapLancContabil_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapLancContabil_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.CapLancContabil_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.CapLancContabil_mdemp, Parameters.CapLancContabil_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property CapEstornoCusto_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CapEstornoCusto_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.CapEstornoCusto_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.CapEstornoCusto_mdemp, Parameters.CapEstornoCusto_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property JurosSobFinanciamento_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.JurosSobFinanciamento_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.JurosSobFinanciamento_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.JurosSobFinanciamento_mdemp, Parameters.JurosSobFinanciamento_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property TipoDemonstrativo_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDemonstrativo_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.TipoDemonstrativo_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.TipoDemonstrativo_mdemp, Parameters.TipoDemonstrativo_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property TipoLancamento_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoLancamento_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.TipoLancamento_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.TipoLancamento_mdemp, Parameters.TipoLancamento_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property GerarOrcamento_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.GerarOrcamento_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.GerarOrcamento_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.GerarOrcamento_mdemp, Parameters.GerarOrcamento_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Public ReadOnly Property DescrOrcamento_mdemp() As JoinCondition
                Get
                    Dim joincondition As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescrOrcamento_mdemp) Then
                        joincondition = Me._clause.JoinConditions.Item(ColumnNames.DescrOrcamento_mdemp)
                    Else
                        joincondition = New JoinCondition(ColumnNames.DescrOrcamento_mdemp, Parameters.DescrOrcamento_mdemp, "", WhereParameter.Operand.Equal, False, Nothing, "MapaDemonstrativoParte")
                        Me._clause.AddJoinCondition(joincondition)
                    End If
                    Return joincondition
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Built on first use around the wrapped JoinParameter instead of around this JoinClause.
        ''' All its lookups go straight to the shared dictionary, so keeping it across
        ''' ClearJoinConditions is harmless.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Per-wrapper caches of the conditions returned by the column properties.
        ''' ClearJoinConditions resets them to Nothing.
        ''' </summary>
        Private _CodigoDem_mdemp_J As JoinCondition = Nothing
        Private _Parte_mdemp_J As JoinCondition = Nothing
        Private _NumMppr_mdemp_J As JoinCondition = Nothing
        Private _CapLancContabil_mdemp_J As JoinCondition = Nothing
        Private _CapEstornoCusto_mdemp_J As JoinCondition = Nothing
        Private _JurosSobFinanciamento_mdemp_J As JoinCondition = Nothing
        Private _TipoDemonstrativo_mdemp_J As JoinCondition = Nothing
        Private _TipoLancamento_mdemp_J As JoinCondition = Nothing
        Private _GerarOrcamento_mdemp_J As JoinCondition = Nothing
        Private _DescrOrcamento_mdemp_J As JoinCondition = Nothing
        ''' <summary>
        ''' Set once by the constructor. Every method and tear-off in this class acts on this shared
        ''' JoinParameter, never on a copy.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

#End Region

End Class
