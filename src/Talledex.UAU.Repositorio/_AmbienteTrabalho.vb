' Maps the AmbienteTrabalho table onto a recordset-backed entity derived from SqlClientEntity, and
' gives callers typed and string access to the current row. Reads go through LoadAll or
' LoadByPrimaryKey. Writes go through AddNew, Insert, Alter and Delete, which take an
' AmbienteTrabalhoInfo object, validate it, and hand it to the base class. Filters, aggregates and
' joins are built by reading properties on lazily created WhereClause, AggregateClause and
' JoinClause objects, which register parameters on the entity's shared Query object. The
' Parameters class and the ColumnNames constants feed the SQL text and ADO parameters for every
' path. The command builders then turn those parameters into INSERT, UPDATE and DELETE statements.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' Declared MustInherit, so working instances come from a derived class. Row data lives in the base
''' recordset. The only state kept here is the lazily built helper objects and the Field slots held
''' in fields.
''' </summary>
Public MustInherit Class _AmbienteTrabalho
    Inherits SqlClientEntity

    ''' <summary>
    ''' Each typed property passes one of these Field slots, together with the column name, to
    ''' MyBase.GetField. All slots start as Nothing because MyFields has no initialisers.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM and reused after that, so every caller of one
    ''' entity shares the same instance.
    ''' </summary>
    Private _columnNamesCOM As AmbienteTrabalhoColumnNames

    Public Sub New()
        ' QuerySource must be set before anything else runs. LoadAll, LoadByPrimaryKey, the INSERT
        ' and DELETE builders, and every WhereParameter registration read it to name the table.
        Me.QuerySource = "AmbienteTrabalho"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base. The overload that takes an info object calls
    ''' MyBase.AddNew directly, so code added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes a Nothing parameter list, so the statement has no placeholders. It selects every row
    ''' and column of QuerySource. Unlike the other statements in this class, the table name is not
    ''' wrapped in brackets here.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching the three key columns. The parameter declaration text comes first,
    ''' then the SELECT, then the primary-key condition text from the base. The same list of three
    ''' values is passed to LoadFromSql so they can be bound.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_AmbTr As String, ByVal CodObr_AmbTr As String, ByVal EmpObr_AmbTr As Short) As Boolean
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The list receives the values in the order Codigo_AmbTr, EmpObr_AmbTr, CodObr_AmbTr, and
        ' it is used twice: once to build the declaration text and once to bind values.
        lstParametros.Add(Parameters.Codigo_AmbTr, Codigo_AmbTr)
        lstParametros.Add(Parameters.EmpObr_AmbTr, EmpObr_AmbTr)
        lstParametros.Add(Parameters.CodObr_AmbTr, CodObr_AmbTr)
        ' Whatever text CriaDeclaracaoParametros returns for the list is placed at the very start
        ' of strSQL, ahead of the SELECT.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty at this point, so strSQL ends with "WHERE ". The key condition
        ' is only joined on in the Return statement, after GetWherePrimaryKey has filled strWhere.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Lazy accessor. The first call builds the object, and later calls return that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As AmbienteTrabalhoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New AmbienteTrabalhoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region " Where Clause "
    ''' <summary>
    ''' A per-entity filter builder. Reading a column property for the first time creates an Equal
    ''' WhereParameter through TearOff, registers it with the entity's Query under QuerySource, and
    ''' caches it. Later reads return the cached object, so one column yields at most one condition
    ''' until WhereClauseReset clears the cache and the query's parameters together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region " TearOff's class "

        ''' <summary>
        ''' Unlike the caching properties of WhereClause, every read of a property here builds and
        ''' registers a brand new WhereParameter. Reading the same property twice therefore adds two
        ''' conditions to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_AmbTr() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and a fresh ADO parameter comes from
                    ' Parameters. Equal is always used as the operand, and the caller may change
                    ' it on the returned object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_AmbTr, Parameters.Codigo_AmbTr, WhereParameter.Operand.Equal)
                    ' The registration happens inside the getter, so merely reading the property
                    ' adds the filter. The nested class can read the private _entity of its
                    ' containing WhereClause.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpObr_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpObr_AmbTr, Parameters.EmpObr_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodObr_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_AmbTr, Parameters.CodObr_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_AmbTr, Parameters.Descricao_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLocal_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLocal_AmbTr, Parameters.TipoLocal_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AmbTr, Parameters.UsrAlt_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AmbTr, Parameters.DataAlt_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioValidade_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InicioValidade_AmbTr, Parameters.InicioValidade_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TerminoValidade_AmbTr, Parameters.TerminoValidade_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaTerc_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaTerc_AmbTr, Parameters.EmpresaTerc_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraTerc_AmbTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraTerc_AmbTr, Parameters.ObraTerc_AmbTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cache-or-create. On the first read, the TearOff getter builds and registers the
        ''' parameter. Every later read returns that same object without touching the query again.
        ''' </summary>
        Public ReadOnly Property Codigo_AmbTr() As WhereParameter
            Get
                If _Codigo_AmbTr_W Is Nothing Then
                    _Codigo_AmbTr_W = TearOff.Codigo_AmbTr
                End If
                Return _Codigo_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property EmpObr_AmbTr() As WhereParameter
            Get
                If _EmpObr_AmbTr_W Is Nothing Then
                    _EmpObr_AmbTr_W = TearOff.EmpObr_AmbTr
                End If
                Return _EmpObr_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property CodObr_AmbTr() As WhereParameter
            Get
                If _CodObr_AmbTr_W Is Nothing Then
                    _CodObr_AmbTr_W = TearOff.CodObr_AmbTr
                End If
                Return _CodObr_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_AmbTr() As WhereParameter
            Get
                If _Descricao_AmbTr_W Is Nothing Then
                    _Descricao_AmbTr_W = TearOff.Descricao_AmbTr
                End If
                Return _Descricao_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property TipoLocal_AmbTr() As WhereParameter
            Get
                If _TipoLocal_AmbTr_W Is Nothing Then
                    _TipoLocal_AmbTr_W = TearOff.TipoLocal_AmbTr
                End If
                Return _TipoLocal_AmbTr_W
            End Get
        End Property

        ''' <summary>
        ''' Follows the same caching pattern as the other columns. Setting a value on the returned
        ''' parameter changes the condition that is already registered with the query.
        ''' </summary>
        Public ReadOnly Property UsrAlt_AmbTr() As WhereParameter
            Get
                If _UsrAlt_AmbTr_W Is Nothing Then
                    _UsrAlt_AmbTr_W = TearOff.UsrAlt_AmbTr
                End If
                Return _UsrAlt_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_AmbTr() As WhereParameter
            Get
                If _DataAlt_AmbTr_W Is Nothing Then
                    _DataAlt_AmbTr_W = TearOff.DataAlt_AmbTr
                End If
                Return _DataAlt_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property InicioValidade_AmbTr() As WhereParameter
            Get
                If _InicioValidade_AmbTr_W Is Nothing Then
                    _InicioValidade_AmbTr_W = TearOff.InicioValidade_AmbTr
                End If
                Return _InicioValidade_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_AmbTr() As WhereParameter
            Get
                If _TerminoValidade_AmbTr_W Is Nothing Then
                    _TerminoValidade_AmbTr_W = TearOff.TerminoValidade_AmbTr
                End If
                Return _TerminoValidade_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property EmpresaTerc_AmbTr() As WhereParameter
            Get
                If _EmpresaTerc_AmbTr_W Is Nothing Then
                    _EmpresaTerc_AmbTr_W = TearOff.EmpresaTerc_AmbTr
                End If
                Return _EmpresaTerc_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property ObraTerc_AmbTr() As WhereParameter
            Get
                If _ObraTerc_AmbTr_W Is Nothing Then
                    _ObraTerc_AmbTr_W = TearOff.ObraTerc_AmbTr
                End If
                Return _ObraTerc_AmbTr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A slot stays Nothing until its property is read, and is set
        ''' back to Nothing by WhereClauseReset.
        ''' </summary>
        Private _Codigo_AmbTr_W As WhereParameter = Nothing
        Private _EmpObr_AmbTr_W As WhereParameter = Nothing
        Private _CodObr_AmbTr_W As WhereParameter = Nothing
        Private _Descricao_AmbTr_W As WhereParameter = Nothing
        Private _TipoLocal_AmbTr_W As WhereParameter = Nothing
        Private _UsrAlt_AmbTr_W As WhereParameter = Nothing
        Private _DataAlt_AmbTr_W As WhereParameter = Nothing
        Private _InicioValidade_AmbTr_W As WhereParameter = Nothing
        Private _TerminoValidade_AmbTr_W As WhereParameter = Nothing
        Private _EmpresaTerc_AmbTr_W As WhereParameter = Nothing
        Private _ObraTerc_AmbTr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides together. If only the query were flushed, the cache would keep handing
        ''' back parameters that were created before the flush. Clearing the slots makes the next
        ''' property read create and register a fresh parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_AmbTr_W = Nothing
            _EmpObr_AmbTr_W = Nothing
            _CodObr_AmbTr_W = Nothing
            _Descricao_AmbTr_W = Nothing
            _TipoLocal_AmbTr_W = Nothing
            _UsrAlt_AmbTr_W = Nothing
            _DataAlt_AmbTr_W = Nothing
            _InicioValidade_AmbTr_W = Nothing
            _TerminoValidade_AmbTr_W = Nothing
            _EmpresaTerc_AmbTr_W = Nothing
            _ObraTerc_AmbTr_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' This is the entity that Me is passed from in the Where accessor. Registrations use its
        ''' Query object and its QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' There is a single tear-off per clause, and it is created the first time a cached
        ''' property misses.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


    End Class
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Works like WhereClause for aggregate expressions. Each column property builds an
    ''' AggregateParameter once, registers it with Query.AddAggregateParameter, and caches it until
    ''' AggregateClauseReset. No QuerySource is passed when registering an aggregate.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

#Region " TearOff's class "

        ''' <summary>
        ''' Every property read creates and registers a new AggregateParameter. The caching
        ''' properties on AggregateClause are what stop duplicate registrations.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_AmbTr() As AggregateParameter
                Get
                    ' The column name comes from ColumnNames and a new ADO parameter comes from
                    ' Parameters. The variable is named where, but it holds an aggregate
                    ' parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_AmbTr, Parameters.Codigo_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpObr_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpObr_AmbTr, Parameters.EmpObr_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodObr_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_AmbTr, Parameters.CodObr_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_AmbTr, Parameters.Descricao_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLocal_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLocal_AmbTr, Parameters.TipoLocal_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AmbTr, Parameters.UsrAlt_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AmbTr, Parameters.DataAlt_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioValidade_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InicioValidade_AmbTr, Parameters.InicioValidade_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TerminoValidade_AmbTr, Parameters.TerminoValidade_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaTerc_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaTerc_AmbTr, Parameters.EmpresaTerc_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraTerc_AmbTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraTerc_AmbTr, Parameters.ObraTerc_AmbTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the aggregate through TearOff. Later reads return the same
        ''' object until the clause is reset.
        ''' </summary>
        Public ReadOnly Property Codigo_AmbTr() As AggregateParameter
            Get
                If _Codigo_AmbTr_W Is Nothing Then
                    _Codigo_AmbTr_W = TearOff.Codigo_AmbTr
                End If
                Return _Codigo_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property EmpObr_AmbTr() As AggregateParameter
            Get
                If _EmpObr_AmbTr_W Is Nothing Then
                    _EmpObr_AmbTr_W = TearOff.EmpObr_AmbTr
                End If
                Return _EmpObr_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property CodObr_AmbTr() As AggregateParameter
            Get
                If _CodObr_AmbTr_W Is Nothing Then
                    _CodObr_AmbTr_W = TearOff.CodObr_AmbTr
                End If
                Return _CodObr_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_AmbTr() As AggregateParameter
            Get
                If _Descricao_AmbTr_W Is Nothing Then
                    _Descricao_AmbTr_W = TearOff.Descricao_AmbTr
                End If
                Return _Descricao_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property TipoLocal_AmbTr() As AggregateParameter
            Get
                If _TipoLocal_AmbTr_W Is Nothing Then
                    _TipoLocal_AmbTr_W = TearOff.TipoLocal_AmbTr
                End If
                Return _TipoLocal_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_AmbTr() As AggregateParameter
            Get
                If _UsrAlt_AmbTr_W Is Nothing Then
                    _UsrAlt_AmbTr_W = TearOff.UsrAlt_AmbTr
                End If
                Return _UsrAlt_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_AmbTr() As AggregateParameter
            Get
                If _DataAlt_AmbTr_W Is Nothing Then
                    _DataAlt_AmbTr_W = TearOff.DataAlt_AmbTr
                End If
                Return _DataAlt_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property InicioValidade_AmbTr() As AggregateParameter
            Get
                If _InicioValidade_AmbTr_W Is Nothing Then
                    _InicioValidade_AmbTr_W = TearOff.InicioValidade_AmbTr
                End If
                Return _InicioValidade_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_AmbTr() As AggregateParameter
            Get
                If _TerminoValidade_AmbTr_W Is Nothing Then
                    _TerminoValidade_AmbTr_W = TearOff.TerminoValidade_AmbTr
                End If
                Return _TerminoValidade_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property EmpresaTerc_AmbTr() As AggregateParameter
            Get
                If _EmpresaTerc_AmbTr_W Is Nothing Then
                    _EmpresaTerc_AmbTr_W = TearOff.EmpresaTerc_AmbTr
                End If
                Return _EmpresaTerc_AmbTr_W
            End Get
        End Property

        Public ReadOnly Property ObraTerc_AmbTr() As AggregateParameter
            Get
                If _ObraTerc_AmbTr_W Is Nothing Then
                    _ObraTerc_AmbTr_W = TearOff.ObraTerc_AmbTr
                End If
                Return _ObraTerc_AmbTr_W
            End Get
        End Property

        ''' <summary>
        ''' The cache slots are set back to Nothing only by AggregateClauseReset.
        ''' </summary>
        Private _Codigo_AmbTr_W As AggregateParameter = Nothing
        Private _EmpObr_AmbTr_W As AggregateParameter = Nothing
        Private _CodObr_AmbTr_W As AggregateParameter = Nothing
        Private _Descricao_AmbTr_W As AggregateParameter = Nothing
        Private _TipoLocal_AmbTr_W As AggregateParameter = Nothing
        Private _UsrAlt_AmbTr_W As AggregateParameter = Nothing
        Private _DataAlt_AmbTr_W As AggregateParameter = Nothing
        Private _InicioValidade_AmbTr_W As AggregateParameter = Nothing
        Private _TerminoValidade_AmbTr_W As AggregateParameter = Nothing
        Private _EmpresaTerc_AmbTr_W As AggregateParameter = Nothing
        Private _ObraTerc_AmbTr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Empties the cache and flushes the query's aggregate list together, so the next property
        ''' read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Codigo_AmbTr_W = Nothing
            _EmpObr_AmbTr_W = Nothing
            _CodObr_AmbTr_W = Nothing
            _Descricao_AmbTr_W = Nothing
            _TipoLocal_AmbTr_W = Nothing
            _UsrAlt_AmbTr_W = Nothing
            _DataAlt_AmbTr_W = Nothing
            _InicioValidade_AmbTr_W = Nothing
            _TerminoValidade_AmbTr_W = Nothing
            _EmpresaTerc_AmbTr_W = Nothing
            _ObraTerc_AmbTr_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property
    End Class
#End Region

#Region " JoinClause Class "
    ''' <summary>
    ''' Wraps a JoinParameter held by JoinsProxy. JoinsProxy builds a new JoinClause on every
    ''' lookup, so the _J caches below start empty each time. The conditions themselves live in the
    ''' JoinParameter's JoinConditions dictionary and survive between lookups.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The tear-off is bound to the wrapped JoinParameter, not to this clause, so its lookups
        ''' and additions go straight into that parameter's JoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result columns held by the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cache slots together. Otherwise a cached property would
        ''' keep returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_AmbTr_J = Nothing
            Me._EmpObr_AmbTr_J = Nothing
            Me._CodObr_AmbTr_J = Nothing
            Me._Descricao_AmbTr_J = Nothing
            Me._TipoLocal_AmbTr_J = Nothing
            Me._UsrAlt_AmbTr_J = Nothing
            Me._DataAlt_AmbTr_J = Nothing
            Me._InicioValidade_AmbTr_J = Nothing
            Me._TerminoValidade_AmbTr_J = Nothing
            Me._EmpresaTerc_AmbTr_J = Nothing
            Me._ObraTerc_AmbTr_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a join condition keyed by column text, or returns the one already stored under that
        ''' key. With FromJoinClause set to Nothing, the key is the bare column name. Otherwise the
        ''' key is qualified by the other clause's alias: Parameters.CodObr_AmbTr joined from a
        ''' clause whose alias is A gives "[A].[CodObr_AmbTr]".
        ''' </summary>
        Public Function AddJoinCondition(
                        ByVal FromJoinClause As _AmbienteTrabalho.JoinClause,
                        ByVal ColumnParameter As Parameter,
                        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal
                        ) As JoinCondition

            Dim _joinConditionAdded As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' The parameter name "@Codigo_AmbTr" becomes "Codigo_AmbTr". This is the same key
                ' the tear-off properties use, so both paths share one entry for that column.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the key already exists, the stored condition is returned unchanged and the
            ' Operand passed to this call is not applied.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                _joinConditionAdded = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' The last argument is Nothing, whereas the tear-off properties pass
                ' "AmbienteTrabalho" there. Whichever path creates an entry first decides what
                ' that entry holds.
                _joinConditionAdded = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(_joinConditionAdded)

            End If

            Return _joinConditionAdded

        End Function


        ' -- CONSTRUTOR --'
        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub


        ''' <summary>
        ''' Caches the condition returned by the tear-off. Because the tear-off reuses any existing
        ''' dictionary entry, a fresh JoinClause still returns the stored condition.
        ''' </summary>
        Public ReadOnly Property Codigo_AmbTr() As JoinCondition
            Get
                If _Codigo_AmbTr_J Is Nothing Then
                    _Codigo_AmbTr_J = TearOff.Codigo_AmbTr
                End If
                Return _Codigo_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property EmpObr_AmbTr() As JoinCondition
            Get
                If _EmpObr_AmbTr_J Is Nothing Then
                    _EmpObr_AmbTr_J = TearOff.EmpObr_AmbTr
                End If
                Return _EmpObr_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property CodObr_AmbTr() As JoinCondition
            Get
                If _CodObr_AmbTr_J Is Nothing Then
                    _CodObr_AmbTr_J = TearOff.CodObr_AmbTr
                End If
                Return _CodObr_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property Descricao_AmbTr() As JoinCondition
            Get
                If _Descricao_AmbTr_J Is Nothing Then
                    _Descricao_AmbTr_J = TearOff.Descricao_AmbTr
                End If
                Return _Descricao_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property TipoLocal_AmbTr() As JoinCondition
            Get
                If _TipoLocal_AmbTr_J Is Nothing Then
                    _TipoLocal_AmbTr_J = TearOff.TipoLocal_AmbTr
                End If
                Return _TipoLocal_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_AmbTr() As JoinCondition
            Get
                If _UsrAlt_AmbTr_J Is Nothing Then
                    _UsrAlt_AmbTr_J = TearOff.UsrAlt_AmbTr
                End If
                Return _UsrAlt_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_AmbTr() As JoinCondition
            Get
                If _DataAlt_AmbTr_J Is Nothing Then
                    _DataAlt_AmbTr_J = TearOff.DataAlt_AmbTr
                End If
                Return _DataAlt_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property InicioValidade_AmbTr() As JoinCondition
            Get
                If _InicioValidade_AmbTr_J Is Nothing Then
                    _InicioValidade_AmbTr_J = TearOff.InicioValidade_AmbTr
                End If
                Return _InicioValidade_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_AmbTr() As JoinCondition
            Get
                If _TerminoValidade_AmbTr_J Is Nothing Then
                    _TerminoValidade_AmbTr_J = TearOff.TerminoValidade_AmbTr
                End If
                Return _TerminoValidade_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property EmpresaTerc_AmbTr() As JoinCondition
            Get
                If _EmpresaTerc_AmbTr_J Is Nothing Then
                    _EmpresaTerc_AmbTr_J = TearOff.EmpresaTerc_AmbTr
                End If
                Return _EmpresaTerc_AmbTr_J
            End Get
        End Property

        Public ReadOnly Property ObraTerc_AmbTr() As JoinCondition
            Get
                If _ObraTerc_AmbTr_J Is Nothing Then
                    _ObraTerc_AmbTr_J = TearOff.ObraTerc_AmbTr
                End If
                Return _ObraTerc_AmbTr_J
            End Get
        End Property


#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' Each property looks up the bare column name in JoinConditions. It returns the existing
        ''' entry when there is one, and otherwise adds a new Equal condition, so repeated reads
        ''' never add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Codigo_AmbTr") Then
                        Return Me._clause.JoinConditions("Codigo_AmbTr")
                    Else
                        ' A new condition names the column, supplies a fresh ADO parameter, and
                        ' passes "AmbienteTrabalho", the same text as QuerySource, as its final
                        ' argument.
                        Dim where As JoinCondition = New JoinCondition("Codigo_AmbTr", Parameters.Codigo_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpObr_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpObr_AmbTr") Then
                        Return Me._clause.JoinConditions("EmpObr_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpObr_AmbTr", Parameters.EmpObr_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property CodObr_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("CodObr_AmbTr") Then
                        Return Me._clause.JoinConditions("CodObr_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("CodObr_AmbTr", Parameters.CodObr_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property Descricao_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("Descricao_AmbTr") Then
                        Return Me._clause.JoinConditions("Descricao_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("Descricao_AmbTr", Parameters.Descricao_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TipoLocal_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TipoLocal_AmbTr") Then
                        Return Me._clause.JoinConditions("TipoLocal_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TipoLocal_AmbTr", Parameters.TipoLocal_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrAlt_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrAlt_AmbTr") Then
                        Return Me._clause.JoinConditions("UsrAlt_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("UsrAlt_AmbTr", Parameters.UsrAlt_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property DataAlt_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_AmbTr") Then
                        Return Me._clause.JoinConditions("DataAlt_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("DataAlt_AmbTr", Parameters.DataAlt_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property InicioValidade_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("InicioValidade_AmbTr") Then
                        Return Me._clause.JoinConditions("InicioValidade_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("InicioValidade_AmbTr", Parameters.InicioValidade_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("TerminoValidade_AmbTr") Then
                        Return Me._clause.JoinConditions("TerminoValidade_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("TerminoValidade_AmbTr", Parameters.TerminoValidade_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property EmpresaTerc_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("EmpresaTerc_AmbTr") Then
                        Return Me._clause.JoinConditions("EmpresaTerc_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("EmpresaTerc_AmbTr", Parameters.EmpresaTerc_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Public ReadOnly Property ObraTerc_AmbTr() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObraTerc_AmbTr") Then
                        Return Me._clause.JoinConditions("ObraTerc_AmbTr")
                    Else
                        Dim where As JoinCondition = New JoinCondition("ObraTerc_AmbTr", Parameters.ObraTerc_AmbTr, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabalho")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' These cache slots are cleared only by ClearJoinConditions. A new JoinClause built by
        ''' JoinsProxy starts with them empty.
        ''' </summary>
        Private _Codigo_AmbTr_J As JoinCondition = Nothing
        Private _EmpObr_AmbTr_J As JoinCondition = Nothing
        Private _CodObr_AmbTr_J As JoinCondition = Nothing
        Private _Descricao_AmbTr_J As JoinCondition = Nothing
        Private _TipoLocal_AmbTr_J As JoinCondition = Nothing
        Private _UsrAlt_AmbTr_J As JoinCondition = Nothing
        Private _DataAlt_AmbTr_J As JoinCondition = Nothing
        Private _InicioValidade_AmbTr_J As JoinCondition = Nothing
        Private _TerminoValidade_AmbTr_J As JoinCondition = Nothing
        Private _EmpresaTerc_AmbTr_J As JoinCondition = Nothing
        Private _ObraTerc_AmbTr_J As JoinCondition = Nothing

        ''' <summary>
        ''' This is the JoinParameter taken from JoinsProxy. All conditions and result columns are
        ''' stored on it.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class
#End Region

#Region " Parameters "
    ''' <summary>
    ''' Each Shared property builds a new ADO parameter on every read, so two reads return two
    ''' distinct objects. Every command and where clause therefore gets its own instance. The name
    ''' keeps its "@" prefix, and the builders strip it to recover the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_AmbTr() As Parameter
            Get
                ' A VarChar size of 30 bounds the parameter's length. The other text columns use
                ' 5, 500, 8 and 5 in the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_AmbTr", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property EmpObr_AmbTr() As Parameter
            Get
                ' The fixed-width types here (SmallInt, TinyInt, DateTime) are created with size
                ' 0.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpObr_AmbTr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodObr_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodObr_AmbTr", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_AmbTr", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLocal_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoLocal_AmbTr", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AmbTr", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_AmbTr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InicioValidade_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InicioValidade_AmbTr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TerminoValidade_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TerminoValidade_AmbTr", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaTerc_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaTerc_AmbTr", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraTerc_AmbTr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraTerc_AmbTr", SqlDbType.VarChar, 5)
            End Get
        End Property


    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' These constants match the property names. They are used with IsColumnNull, SetColumnNull and
    ''' the where, aggregate and join parameters, so renaming a column means updating the text here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Codigo_AmbTr As String = "Codigo_AmbTr"
        Public Const EmpObr_AmbTr As String = "EmpObr_AmbTr"
        Public Const CodObr_AmbTr As String = "CodObr_AmbTr"
        Public Const Descricao_AmbTr As String = "Descricao_AmbTr"
        Public Const TipoLocal_AmbTr As String = "TipoLocal_AmbTr"
        Public Const UsrAlt_AmbTr As String = "UsrAlt_AmbTr"
        Public Const DataAlt_AmbTr As String = "DataAlt_AmbTr"
        Public Const InicioValidade_AmbTr As String = "InicioValidade_AmbTr"
        Public Const TerminoValidade_AmbTr As String = "TerminoValidade_AmbTr"
        Public Const EmpresaTerc_AmbTr As String = "EmpresaTerc_AmbTr"
        Public Const ObraTerc_AmbTr As String = "ObraTerc_AmbTr"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' The typed properties read and write the current row of the base recordset. GetField resolves
    ''' the slot and column name, and a typed helper converts the value. These properties work on
    ''' whatever row the cursor is on, so position the cursor first, for example with Item or
    ''' FindByPrimaryKey.
    ''' </summary>
    Public Overridable Property Codigo_AmbTr As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(Me.fields.Codigo_AmbTr, "Codigo_AmbTr")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Codigo_AmbTr, "Codigo_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property EmpObr_AmbTr As Short
        Get
            Return CType(MyBase.GetShort(MyBase.GetField(Me.fields.EmpObr_AmbTr, "EmpObr_AmbTr")), Short)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpObr_AmbTr, "EmpObr_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property CodObr_AmbTr As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(Me.fields.CodObr_AmbTr, "CodObr_AmbTr")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodObr_AmbTr, "CodObr_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_AmbTr As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(Me.fields.Descricao_AmbTr, "Descricao_AmbTr")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_AmbTr, "Descricao_AmbTr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte is used here to match the TinyInt type declared for this column in Parameters.
    ''' </summary>
    Public Overridable Property TipoLocal_AmbTr As Byte
        Get
            Return CType(MyBase.GetByte(MyBase.GetField(Me.fields.TipoLocal_AmbTr, "TipoLocal_AmbTr")), Byte)
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoLocal_AmbTr, "TipoLocal_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_AmbTr As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_AmbTr, "UsrAlt_AmbTr")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_AmbTr, "UsrAlt_AmbTr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' All three date columns go through GetDateTime and SetDateTime. A null column should be
    ''' checked with IsColumnNull before reading it, as GetInfoData does.
    ''' </summary>
    Public Overridable Property DataAlt_AmbTr As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_AmbTr, "DataAlt_AmbTr")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_AmbTr, "DataAlt_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property InicioValidade_AmbTr As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(Me.fields.InicioValidade_AmbTr, "InicioValidade_AmbTr")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.InicioValidade_AmbTr, "InicioValidade_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property TerminoValidade_AmbTr As DateTime
        Get
            Return CType(MyBase.GetDateTime(MyBase.GetField(Me.fields.TerminoValidade_AmbTr, "TerminoValidade_AmbTr")), DateTime)
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.TerminoValidade_AmbTr, "TerminoValidade_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaTerc_AmbTr As Short
        Get
            Return CType(MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaTerc_AmbTr, "EmpresaTerc_AmbTr")), Short)
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaTerc_AmbTr, "EmpresaTerc_AmbTr"), Value)
        End Set
    End Property

    Public Overridable Property ObraTerc_AmbTr As String
        Get
            Return CType(MyBase.GetString(MyBase.GetField(Me.fields.ObraTerc_AmbTr, "ObraTerc_AmbTr")), String)
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraTerc_AmbTr, "ObraTerc_AmbTr"), Value)
        End Set
    End Property


#Region "Where Properties"
    ''' <summary>
    ''' The string views map a null column to String.Empty when read, and String.Empty to
    ''' SetColumnNull when written. Any other text is converted by the base *AsString helper and
    ''' stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Codigo_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Codigo_AmbTr, ColumnNames.Codigo_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator on strings treats Nothing as equal to String.Empty, so assigning
            ' Nothing also sets the column to null.
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Codigo_AmbTr)
            Else
                Codigo_AmbTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, setting "" calls SetColumnNull. Setting a numeric text goes through
    ''' SetShortAsString and is then stored by the EmpObr_AmbTr setter.
    ''' </summary>
    Public Overridable Property s_EmpObr_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpObr_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpObr_AmbTr, ColumnNames.EmpObr_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.EmpObr_AmbTr)
            Else
                EmpObr_AmbTr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodObr_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.CodObr_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodObr_AmbTr, ColumnNames.CodObr_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.CodObr_AmbTr)
            Else
                CodObr_AmbTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_AmbTr, ColumnNames.Descricao_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Descricao_AmbTr)
            Else
                Descricao_AmbTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Converts through the Byte helpers, which matches the TinyInt parameter for this column.
    ''' </summary>
    Public Overridable Property s_TipoLocal_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoLocal_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoLocal_AmbTr, ColumnNames.TipoLocal_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.TipoLocal_AmbTr)
            Else
                TipoLocal_AmbTr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_AmbTr, ColumnNames.UsrAlt_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.UsrAlt_AmbTr)
            Else
                UsrAlt_AmbTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read and written through the DateTime helpers. An empty string still means null here, not
    ''' the default date.
    ''' </summary>
    Public Overridable Property s_DataAlt_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_AmbTr, ColumnNames.DataAlt_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.DataAlt_AmbTr)
            Else
                DataAlt_AmbTr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InicioValidade_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.InicioValidade_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.InicioValidade_AmbTr, ColumnNames.InicioValidade_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.InicioValidade_AmbTr)
            Else
                InicioValidade_AmbTr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TerminoValidade_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.TerminoValidade_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.TerminoValidade_AmbTr, ColumnNames.TerminoValidade_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.TerminoValidade_AmbTr)
            Else
                TerminoValidade_AmbTr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaTerc_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaTerc_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaTerc_AmbTr, ColumnNames.EmpresaTerc_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.EmpresaTerc_AmbTr)
            Else
                EmpresaTerc_AmbTr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraTerc_AmbTr As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraTerc_AmbTr) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraTerc_AmbTr, ColumnNames.ObraTerc_AmbTr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.ObraTerc_AmbTr)
            Else
                ObraTerc_AmbTr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Where Property Accessors"

    ''' <summary>
    ''' There is one WhereClause per entity. Its cached parameters stay registered with the Query
    ''' from one load to the next until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' There is one AggregateClause per entity, with the same lifetime rules as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Fields Struct"

    ''' <summary>
    ''' Holds one Field slot per column. Nothing in this class assigns them; they are only passed to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_AmbTr As Field
        Public Property EmpObr_AmbTr As Field
        Public Property CodObr_AmbTr As Field
        Public Property Descricao_AmbTr As Field
        Public Property TipoLocal_AmbTr As Field
        Public Property UsrAlt_AmbTr As Field
        Public Property DataAlt_AmbTr As Field
        Public Property InicioValidade_AmbTr As Field
        Public Property TerminoValidade_AmbTr As Field
        Public Property EmpresaTerc_AmbTr As Field
        Public Property ObraTerc_AmbTr As Field
    End Class
#End Region

#Region " SqlClientEntity Methods "

    ''' <summary>
    ''' The column list and the "?" placeholders both come from the same loop over the parameters,
    ''' so the column order and the positional binding order always agree. With the eleven
    ''' parameters, the result is INSERT INTO [AmbienteTrabalho]
    ''' ([Codigo_AmbTr],...,[ObraTerc_AmbTr]) VALUES (?,...,?) with eleven placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command()
        Dim strColumns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters always appends eleven parameters, so both builders are non-empty.
        ' ToString(0, Length - 1) then only removes the trailing comma.
        CreateParameters(cmd)

        For Each Param As Parameter In cmd.Parameters
            strColumns.Append("[")
            strColumns.Append(Param.Name.Replace("@", ""))
            strColumns.Append("],")
            strValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eleven parameters as the INSERT. The SET and WHERE text comes from the base
    ''' GetSQLUpdate, which is given the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. The command text starts with their declaration
    ''' text, and then the DELETE with the base's primary-key condition is added to it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Create the parameter for the WHERE clause
        cmd.Parameters.Append(Parameters.Codigo_AmbTr)
        cmd.Parameters.Append(Parameters.EmpObr_AmbTr)
        cmd.Parameters.Append(Parameters.CodObr_AmbTr)

        ' CommandText is assigned here first. The With block below uses &= to add the DELETE after
        ' the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            .CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        End With
        Return cmd
    End Function

    ''' <summary>
    ''' The append order sets both the INSERT column order and the positional binding order. A
    ''' column added to the table needs a Parameters entry and a line here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Codigo_AmbTr)
        cmd.Parameters.Append(Parameters.EmpObr_AmbTr)
        cmd.Parameters.Append(Parameters.CodObr_AmbTr)
        cmd.Parameters.Append(Parameters.Descricao_AmbTr)
        cmd.Parameters.Append(Parameters.TipoLocal_AmbTr)
        cmd.Parameters.Append(Parameters.UsrAlt_AmbTr)
        cmd.Parameters.Append(Parameters.DataAlt_AmbTr)
        cmd.Parameters.Append(Parameters.InicioValidade_AmbTr)
        cmd.Parameters.Append(Parameters.TerminoValidade_AmbTr)
        cmd.Parameters.Append(Parameters.EmpresaTerc_AmbTr)
        cmd.Parameters.Append(Parameters.ObraTerc_AmbTr)
    End Sub

    ''' <summary>
    ''' The key has three parts, and a row is identified only by all three together. Each call
    ''' returns a new array.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim keys As String() = {
            "Codigo_AmbTr", "CodObr_AmbTr", "EmpObr_AmbTr"
        }
        Return keys
    End Function

    ''' <summary>
    ''' Moves the recordset to the row at a zero-based index. It rewinds and then steps forward,
    ''' so the cost grows with the index. An index of zero or below lands on the first row. An
    ''' index at or past RowCount steps RowCount - 1 times and leaves the cursor on the last
    ''' row. With 3 rows, Item(1) stops on the second row and Item(5) ends on the third.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index < MyBase.RowCount Then

            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()

                Dim c As Integer = 0
                Do While c < Index
                    MyBase.MoveNext()
                    c = c + 1
                Loop

            End If

        Else

            ' This branch also handles an empty recordset: Item(0) with RowCount 0 fails the first
            ' test, rewinds, and the loop condition c <= -2 never holds, so no MoveNext runs.
            MyBase.Rewind()

            Dim c As Integer = 0
            ' This runs RowCount - 1 times, as many as the last valid index, so the cursor
            ' ends on the last row.
            Do While c <= (MyBase.RowCount - 2)
                MyBase.MoveNext()
                c = c + 1
            Loop

        End If

    End Sub
#End Region

#Region "Joins Methods"

    ''' <summary>
    ''' Created once and registered with Query through SetJoins. Query and this property then share
    ''' the same proxy, so joins added later are seen by the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region

#Region " Query Methods "
    ''' <summary>
    ''' A single entry point for the insert, update and AddNew paths. Any exception is rethrown
    ''' unchanged by Throw, so the original stack trace is kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        Try
            ValidaDadosNotNull(objAmbienteTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_AmbTr As String, ByVal CodObr_AmbTr As String, ByVal EmpObr_AmbTr As Short)

        Try


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing, then throws once. If the key
    ''' field and the description are both missing, the message text is
    ''' "Codigo_AmbTr,Descricao_AmbTr," (with a trailing comma), passed as the second argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        Dim strMensagem As String = ""

        Try

            ' Is Nothing only catches unset strings; an empty string passes. The Short and Byte
            ' fields cannot be Nothing and are not checked. TerminoValidade_AmbTr,
            ' EmpresaTerc_AmbTr and ObraTerc_AmbTr are left out, and AddNew treats those three as
            ' nullable.
            If objAmbienteTrabalhoInfo.Codigo_AmbTr Is Nothing Then
                strMensagem += "Codigo_AmbTr,"
            End If

            If objAmbienteTrabalhoInfo.CodObr_AmbTr Is Nothing Then
                strMensagem += "CodObr_AmbTr,"
            End If

            If objAmbienteTrabalhoInfo.Descricao_AmbTr Is Nothing Then
                strMensagem += "Descricao_AmbTr,"
            End If

            If objAmbienteTrabalhoInfo.UsrAlt_AmbTr Is Nothing Then
                strMensagem += "UsrAlt_AmbTr,"
            End If

            ' A VB date literal that gives only midnight equals the default DateTime value, so a
            ' date that was never set fails this test.
            If objAmbienteTrabalhoInfo.DataAlt_AmbTr = #12:00:00 AM# Then
                strMensagem += "DataAlt_AmbTr,"
            End If

            If objAmbienteTrabalhoInfo.InicioValidade_AmbTr = #12:00:00 AM# Then
                strMensagem += "InicioValidade_AmbTr,"
            End If


            ' An empty message means every check passed. Otherwise the collected names are thrown
            ' in one exception.
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Popula o objeto com os dados fornecidos pelas classes de informação
    Public Overloads Sub AddNew(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        ' Validation runs before any row is added, so invalid input leaves the recordset
        ' untouched. When rows are loaded, the key is searched for first. A new row is added only
        ' if the search leaves DefaultView at EOF. Otherwise the fields below are written into the
        ' row where the search stopped, which gives insert-or-overwrite behaviour on the loaded
        ' data.
        Try
            ValidaDados(objAmbienteTrabalhoInfo)

            ' With no rows loaded, the search is skipped and a row is always added.
            If (Me.RowCount <> 0) Then

                Me.FindByPrimaryKey(objAmbienteTrabalhoInfo)

                If (Me.DefaultView.EOF) Then

                    MyBase.AddNew()

                End If

            Else

                MyBase.AddNew()

            End If

            ' The key and required fields are copied directly. The info object's values become the
            ' values of the current row.
            Me.Codigo_AmbTr = objAmbienteTrabalhoInfo.Codigo_AmbTr
            Me.EmpObr_AmbTr = objAmbienteTrabalhoInfo.EmpObr_AmbTr
            Me.CodObr_AmbTr = objAmbienteTrabalhoInfo.CodObr_AmbTr
            Me.Descricao_AmbTr = objAmbienteTrabalhoInfo.Descricao_AmbTr
            Me.TipoLocal_AmbTr = objAmbienteTrabalhoInfo.TipoLocal_AmbTr
            Me.UsrAlt_AmbTr = objAmbienteTrabalhoInfo.UsrAlt_AmbTr
            Me.DataAlt_AmbTr = objAmbienteTrabalhoInfo.DataAlt_AmbTr
            Me.InicioValidade_AmbTr = objAmbienteTrabalhoInfo.InicioValidade_AmbTr
            ' The three nullable columns are copied as null when they are null in the info object.
            ' Otherwise their typed values are copied. A null source therefore clears any value
            ' already in the row being overwritten.
            If objAmbienteTrabalhoInfo.IsColumnNull(objAmbienteTrabalhoInfo.ColumnNames().TerminoValidade_AmbTr) Then
                Me.SetColumnNull(objAmbienteTrabalhoInfo.ColumnNames().TerminoValidade_AmbTr)
            Else
                Me.TerminoValidade_AmbTr = objAmbienteTrabalhoInfo.TerminoValidade_AmbTr
            End If
            If objAmbienteTrabalhoInfo.IsColumnNull(objAmbienteTrabalhoInfo.ColumnNames().EmpresaTerc_AmbTr) Then
                Me.SetColumnNull(objAmbienteTrabalhoInfo.ColumnNames().EmpresaTerc_AmbTr)
            Else
                Me.EmpresaTerc_AmbTr = objAmbienteTrabalhoInfo.EmpresaTerc_AmbTr
            End If
            If objAmbienteTrabalhoInfo.IsColumnNull(objAmbienteTrabalhoInfo.ColumnNames().ObraTerc_AmbTr) Then
                Me.SetColumnNull(objAmbienteTrabalhoInfo.ColumnNames().ObraTerc_AmbTr)
            Else
                Me.ObraTerc_AmbTr = objAmbienteTrabalhoInfo.ObraTerc_AmbTr
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Popula o objeto com os dados fornecidos pelas classes de informação e chama o Insert da classe DAL
    Public Sub Insert(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        ' Validation throws before the base Insert is reached, so nothing is sent for invalid
        ' data.
        Try
            ValidaDados(objAmbienteTrabalhoInfo)

            MyBase.Insert(objAmbienteTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Popula o objeto com os dados fornecidos pelas classes de informação e chama o Alter da classe DAL
    Public Sub Alter(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        ' Runs the same validation as Insert before the base Alter receives the info object.
        Try
            ValidaDados(objAmbienteTrabalhoInfo)

            MyBase.Alter(objAmbienteTrabalhoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal Codigo_AmbTr As String, ByVal CodObr_AmbTr As String, ByVal EmpObr_AmbTr As Short)

        Try
            ' Only the three key fields are put on the info object. The other overload needs
            ' nothing else to remove the row from the database and from the loaded recordset.
            ValidaDELETE(Codigo_AmbTr, CodObr_AmbTr, EmpObr_AmbTr)

            Dim objAmbienteTrabalhoInfo = New AmbienteTrabalhoInfo()
            objAmbienteTrabalhoInfo.Codigo_AmbTr = Codigo_AmbTr
            objAmbienteTrabalhoInfo.EmpObr_AmbTr = EmpObr_AmbTr
            objAmbienteTrabalhoInfo.CodObr_AmbTr = CodObr_AmbTr
            Delete(objAmbienteTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Sub Delete(ByVal objAmbienteTrabalhoInfo As AmbienteTrabalhoInfo)

        Dim atb As New AmbienteTrabalho()
        Try
            ValidaDELETE(objAmbienteTrabalhoInfo.Codigo_AmbTr, objAmbienteTrabalhoInfo.CodObr_AmbTr, objAmbienteTrabalhoInfo.EmpObr_AmbTr)

            ' The database delete runs first. The rest of the method then keeps the loaded
            ' recordset in step with it.
            MyBase.Delete(objAmbienteTrabalhoInfo)

            ' With nothing loaded, there is no local copy to remove.
            If (Me.RowCount <> 0) Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end. The caller's view is the same as before, apart from the
                ' removed row.
                Me.ArmazenarPosicaoEFiltro()

                Dim chaves As New AmbienteTrabalhoInfo()
                chaves.Codigo_AmbTr = objAmbienteTrabalhoInfo.Codigo_AmbTr
                chaves.EmpObr_AmbTr = objAmbienteTrabalhoInfo.EmpObr_AmbTr
                chaves.CodObr_AmbTr = objAmbienteTrabalhoInfo.CodObr_AmbTr

                Me.FindByPrimaryKey(chaves)

                ' The local row is removed only if the search found it. The change is then
                ' accepted for the current row only.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Método que popula a classe Info a partir do DefaultView do objeto
    Public Function GetInfoData() As AmbienteTrabalhoInfo

        ' A new info object is returned on every call. It copies the row at the current cursor
        ' position.
        Dim info As New AmbienteTrabalhoInfo()

        ' EOF or BOF true means there is no current row. In that case the info object is
        ' returned with every field at its default. VB's Or evaluates both sides.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            info.Codigo_AmbTr = Me.Codigo_AmbTr

            info.EmpObr_AmbTr = Me.EmpObr_AmbTr

            info.CodObr_AmbTr = Me.CodObr_AmbTr

            info.Descricao_AmbTr = Me.Descricao_AmbTr

            info.TipoLocal_AmbTr = Me.TipoLocal_AmbTr

            info.UsrAlt_AmbTr = Me.UsrAlt_AmbTr

            info.DataAlt_AmbTr = Me.DataAlt_AmbTr

            info.InicioValidade_AmbTr = Me.InicioValidade_AmbTr

            ' Null columns are skipped, so those fields of the info object keep their default
            ' values.
            If Not Me.IsColumnNull(ColumnNames.TerminoValidade_AmbTr) Then
                info.TerminoValidade_AmbTr = Me.TerminoValidade_AmbTr
            End If

            If Not Me.IsColumnNull(ColumnNames.EmpresaTerc_AmbTr) Then
                info.EmpresaTerc_AmbTr = Me.EmpresaTerc_AmbTr
            End If

            If Not Me.IsColumnNull(ColumnNames.ObraTerc_AmbTr) Then
                info.ObraTerc_AmbTr = Me.ObraTerc_AmbTr
            End If

        End If

        Return info

    End Function

#End Region

#Region "AmbienteTrabalhoColumnNames COMPool"
    ''' <summary>
    ''' ComClass exposes this class to COM. Its instance properties return the same text as the
    ''' ColumnNames constants, and an instance is handed out by ColumnNamesCOM.
    ''' </summary>
    <ComClass()>
    Public Class AmbienteTrabalhoColumnNames

        Public ReadOnly Property Codigo_AmbTr As String
            Get
                Return "Codigo_AmbTr"
            End Get
        End Property


        Public ReadOnly Property EmpObr_AmbTr As String
            Get
                Return "EmpObr_AmbTr"
            End Get
        End Property


        Public ReadOnly Property CodObr_AmbTr As String
            Get
                Return "CodObr_AmbTr"
            End Get
        End Property


        Public ReadOnly Property Descricao_AmbTr As String
            Get
                Return "Descricao_AmbTr"
            End Get
        End Property


        Public ReadOnly Property TipoLocal_AmbTr As String
            Get
                Return "TipoLocal_AmbTr"
            End Get
        End Property


        Public ReadOnly Property UsrAlt_AmbTr As String
            Get
                Return "UsrAlt_AmbTr"
            End Get
        End Property


        Public ReadOnly Property DataAlt_AmbTr As String
            Get
                Return "DataAlt_AmbTr"
            End Get
        End Property


        Public ReadOnly Property InicioValidade_AmbTr As String
            Get
                Return "InicioValidade_AmbTr"
            End Get
        End Property


        Public ReadOnly Property TerminoValidade_AmbTr As String
            Get
                Return "TerminoValidade_AmbTr"
            End Get
        End Property


        Public ReadOnly Property EmpresaTerc_AmbTr As String
            Get
                Return "EmpresaTerc_AmbTr"
            End Get
        End Property


        Public ReadOnly Property ObraTerc_AmbTr As String
            Get
                Return "ObraTerc_AmbTr"
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Every lookup returns a new JoinClause wrapping the stored JoinParameter. For an alias that
    ''' is not in the list, it returns Nothing, so callers must check for that before using the
    ''' result.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' The wrapper is new each time, but the conditions it reads and adds live in
                    ' the stored JoinParameter and carry over to the next lookup.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

End Class
