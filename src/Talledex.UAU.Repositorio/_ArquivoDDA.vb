' Maps the ArquivoDDA table onto an entity built on SqlClientEntity. Typed and string properties
' read and write columns of the current row through the base GetField and Get/Set helpers. Nested
' clause classes queue WHERE, aggregate and join parameters on the base entity's Query, caching
' one object per column until a reset. Insert, update and delete commands are assembled from the
' ten definitions in Parameters, with Id_dda treated as the identity key that the insert reads
' back through SCOPE_IDENTITY. The methods that take an ArquivoDDAInfo validate it first, then
' position or add a row and copy fields between the Info object and the current row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Declared MustInherit, so instances come from a derived class. Every query and command built here
''' names its table through QuerySource, which the constructor sets to ArquivoDDA.
''' </summary>
Public MustInherit Class _ArquivoDDA
    Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off helper is created once per clause and reused. It holds no per-column cache
        ''' of its own, so any repeated reads go straight to the query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Id_dda() As WhereParameter
                Get
                    ' The column name from ColumnNames is paired with a freshly requested typed
                    ' parameter from Parameters, using Operand.Equal. The parameter is registered
                    ' with the entity's QuerySource before it is returned, so it is already in the
                    ' query when the caller receives it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dda, Parameters.Id_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dda, Parameters.Empresa_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_dda, Parameters.Banco_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_dda, Parameters.Conta_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_dda, Parameters.UsrCad_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_dda, Parameters.DataCad_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeArquivo_dda, Parameters.NomeArquivo_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalArquivo_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LocalArquivo_dda, Parameters.LocalArquivo_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HeaderArquivo_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HeaderArquivo_dda, Parameters.HeaderArquivo_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Processamento_dda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Processamento_dda, Parameters.Processamento_dda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Lazy cache. The first read goes through TearOff, which also registers the parameter.
        ''' Later reads return that same object without touching the query again, until
        ''' WhereClauseReset sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Id_dda() As WhereParameter
            Get
                If _Id_dda_W Is nothing Then
                    _Id_dda_W = TearOff.Id_dda
                End If
                Return _Id_dda_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dda() As WhereParameter
            Get
                If _Empresa_dda_W Is nothing Then
                    _Empresa_dda_W = TearOff.Empresa_dda
                End If
                Return _Empresa_dda_W
            End Get
        End Property

        Public ReadOnly Property Banco_dda() As WhereParameter
            Get
                If _Banco_dda_W Is nothing Then
                    _Banco_dda_W = TearOff.Banco_dda
                End If
                Return _Banco_dda_W
            End Get
        End Property

        Public ReadOnly Property Conta_dda() As WhereParameter
            Get
                If _Conta_dda_W Is nothing Then
                    _Conta_dda_W = TearOff.Conta_dda
                End If
                Return _Conta_dda_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_dda() As WhereParameter
            Get
                If _UsrCad_dda_W Is nothing Then
                    _UsrCad_dda_W = TearOff.UsrCad_dda
                End If
                Return _UsrCad_dda_W
            End Get
        End Property

        Public ReadOnly Property DataCad_dda() As WhereParameter
            Get
                If _DataCad_dda_W Is nothing Then
                    _DataCad_dda_W = TearOff.DataCad_dda
                End If
                Return _DataCad_dda_W
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_dda() As WhereParameter
            Get
                If _NomeArquivo_dda_W Is nothing Then
                    _NomeArquivo_dda_W = TearOff.NomeArquivo_dda
                End If
                Return _NomeArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property LocalArquivo_dda() As WhereParameter
            Get
                If _LocalArquivo_dda_W Is nothing Then
                    _LocalArquivo_dda_W = TearOff.LocalArquivo_dda
                End If
                Return _LocalArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property HeaderArquivo_dda() As WhereParameter
            Get
                If _HeaderArquivo_dda_W Is nothing Then
                    _HeaderArquivo_dda_W = TearOff.HeaderArquivo_dda
                End If
                Return _HeaderArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property Processamento_dda() As WhereParameter
            Get
                If _Processamento_dda_W Is nothing Then
                    _Processamento_dda_W = TearOff.Processamento_dda
                End If
                Return _Processamento_dda_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing marks a column whose where parameter has not been created and registered yet.
        ''' The matching property tests for exactly this value before it calls the tear-off.
        ''' </summary>
        Private _Id_dda_W As WhereParameter = Nothing
        Private _Empresa_dda_W As WhereParameter = Nothing
        Private _Banco_dda_W As WhereParameter = Nothing
        Private _Conta_dda_W As WhereParameter = Nothing
        Private _UsrCad_dda_W As WhereParameter = Nothing
        Private _DataCad_dda_W As WhereParameter = Nothing
        Private _NomeArquivo_dda_W As WhereParameter = Nothing
        Private _LocalArquivo_dda_W As WhereParameter = Nothing
        Private _HeaderArquivo_dda_W As WhereParameter = Nothing
        Private _Processamento_dda_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave the old conditions in the
        ''' query. Flushing only the query would leave the cached properties returning objects the
        ''' query no longer holds, so later changes to them would go nowhere.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Id_dda_W = Nothing
        _Empresa_dda_W = Nothing
        _Banco_dda_W = Nothing
        _Conta_dda_W = Nothing
        _UsrCad_dda_W = Nothing
        _DataCad_dda_W = Nothing
        _NomeArquivo_dda_W = Nothing
        _LocalArquivo_dda_W = Nothing
        _HeaderArquivo_dda_W = Nothing
        _Processamento_dda_W = Nothing
            ' Runs after every cache field is cleared. After this, the next read of any column
            ' property creates and registers a brand-new parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity passed to the constructor. All registration goes through its Query, and where
        ''' parameters also pass its QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' The clause is created on first access and kept for the entity's lifetime. Its cached
    ''' parameters therefore persist across calls until WhereClauseReset runs.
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
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Id_dda() As AggregateParameter
                Get
                    ' Built from the column name and a fresh typed parameter, with no operand.
                    ' Unlike the where version, AddAggregateParameter is not given the
                    ' QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dda, Parameters.Id_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dda, Parameters.Empresa_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_dda, Parameters.Banco_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_dda, Parameters.Conta_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_dda, Parameters.UsrCad_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_dda, Parameters.DataCad_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NomeArquivo_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeArquivo_dda, Parameters.NomeArquivo_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalArquivo_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LocalArquivo_dda, Parameters.LocalArquivo_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HeaderArquivo_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HeaderArquivo_dda, Parameters.HeaderArquivo_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Processamento_dda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Processamento_dda, Parameters.Processamento_dda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached on the first read through TearOff, which is also when the parameter is
        ''' registered. Later reads return the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Id_dda() As AggregateParameter
            Get
                If _Id_dda_W Is nothing Then
                    _Id_dda_W = TearOff.Id_dda
                End If
                Return _Id_dda_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dda() As AggregateParameter
            Get
                If _Empresa_dda_W Is nothing Then
                    _Empresa_dda_W = TearOff.Empresa_dda
                End If
                Return _Empresa_dda_W
            End Get
        End Property

        Public ReadOnly Property Banco_dda() As AggregateParameter
            Get
                If _Banco_dda_W Is nothing Then
                    _Banco_dda_W = TearOff.Banco_dda
                End If
                Return _Banco_dda_W
            End Get
        End Property

        Public ReadOnly Property Conta_dda() As AggregateParameter
            Get
                If _Conta_dda_W Is nothing Then
                    _Conta_dda_W = TearOff.Conta_dda
                End If
                Return _Conta_dda_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_dda() As AggregateParameter
            Get
                If _UsrCad_dda_W Is nothing Then
                    _UsrCad_dda_W = TearOff.UsrCad_dda
                End If
                Return _UsrCad_dda_W
            End Get
        End Property

        Public ReadOnly Property DataCad_dda() As AggregateParameter
            Get
                If _DataCad_dda_W Is nothing Then
                    _DataCad_dda_W = TearOff.DataCad_dda
                End If
                Return _DataCad_dda_W
            End Get
        End Property

        Public ReadOnly Property NomeArquivo_dda() As AggregateParameter
            Get
                If _NomeArquivo_dda_W Is nothing Then
                    _NomeArquivo_dda_W = TearOff.NomeArquivo_dda
                End If
                Return _NomeArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property LocalArquivo_dda() As AggregateParameter
            Get
                If _LocalArquivo_dda_W Is nothing Then
                    _LocalArquivo_dda_W = TearOff.LocalArquivo_dda
                End If
                Return _LocalArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property HeaderArquivo_dda() As AggregateParameter
            Get
                If _HeaderArquivo_dda_W Is nothing Then
                    _HeaderArquivo_dda_W = TearOff.HeaderArquivo_dda
                End If
                Return _HeaderArquivo_dda_W
            End Get
        End Property

        Public ReadOnly Property Processamento_dda() As AggregateParameter
            Get
                If _Processamento_dda_W Is nothing Then
                    _Processamento_dda_W = TearOff.Processamento_dda
                End If
                Return _Processamento_dda_W
            End Get
        End Property

        Private _Id_dda_W As AggregateParameter = Nothing
        Private _Empresa_dda_W As AggregateParameter = Nothing
        Private _Banco_dda_W As AggregateParameter = Nothing
        Private _Conta_dda_W As AggregateParameter = Nothing
        Private _UsrCad_dda_W As AggregateParameter = Nothing
        Private _DataCad_dda_W As AggregateParameter = Nothing
        Private _NomeArquivo_dda_W As AggregateParameter = Nothing
        Private _LocalArquivo_dda_W As AggregateParameter = Nothing
        Private _HeaderArquivo_dda_W As AggregateParameter = Nothing
        Private _Processamento_dda_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears all ten cached aggregate parameters and then flushes them from the query. This
        ''' keeps the cache and the query's aggregate list consistent, in the same way
        ''' WhereClauseReset does for filters.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Id_dda_W = Nothing
        _Empresa_dda_W = Nothing
        _Banco_dda_W = Nothing
        _Conta_dda_W = Nothing
        _UsrCad_dda_W = Nothing
        _DataCad_dda_W = Nothing
        _NomeArquivo_dda_W = Nothing
        _LocalArquivo_dda_W = Nothing
        _HeaderArquivo_dda_W = Nothing
        _Processamento_dda_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created and kept for the entity's lifetime, like Where.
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

    ''' <summary>
    ''' Holds one Field slot per column. Each typed accessor hands its slot to the base GetField
    ''' together with the column name. Every slot starts as Nothing, and no shown code assigns one.
    ''' </summary>
    Private Class MyFields
        Public Property Id_dda() As Field
            Get
                Return _Id_dda
            End Get
            Set(ByVal value As Field)
                _Id_dda = value
            End Set
        End Property
        Private _Id_dda As Field
        Public Property Empresa_dda() As Field
            Get
                Return _Empresa_dda
            End Get
            Set(ByVal value As Field)
                _Empresa_dda = value
            End Set
        End Property
        Private _Empresa_dda As Field
        Public Property Banco_dda() As Field
            Get
                Return _Banco_dda
            End Get
            Set(ByVal value As Field)
                _Banco_dda = value
            End Set
        End Property
        Private _Banco_dda As Field
        Public Property Conta_dda() As Field
            Get
                Return _Conta_dda
            End Get
            Set(ByVal value As Field)
                _Conta_dda = value
            End Set
        End Property
        Private _Conta_dda As Field
        Public Property UsrCad_dda() As Field
            Get
                Return _UsrCad_dda
            End Get
            Set(ByVal value As Field)
                _UsrCad_dda = value
            End Set
        End Property
        Private _UsrCad_dda As Field
        Public Property DataCad_dda() As Field
            Get
                Return _DataCad_dda
            End Get
            Set(ByVal value As Field)
                _DataCad_dda = value
            End Set
        End Property
        Private _DataCad_dda As Field
        Public Property NomeArquivo_dda() As Field
            Get
                Return _NomeArquivo_dda
            End Get
            Set(ByVal value As Field)
                _NomeArquivo_dda = value
            End Set
        End Property
        Private _NomeArquivo_dda As Field
        Public Property LocalArquivo_dda() As Field
            Get
                Return _LocalArquivo_dda
            End Get
            Set(ByVal value As Field)
                _LocalArquivo_dda = value
            End Set
        End Property
        Private _LocalArquivo_dda As Field
        Public Property HeaderArquivo_dda() As Field
            Get
                Return _HeaderArquivo_dda
            End Get
            Set(ByVal value As Field)
                _HeaderArquivo_dda = value
            End Set
        End Property
        Private _HeaderArquivo_dda As Field
        Public Property Processamento_dda() As Field
            Get
                Return _Processamento_dda
            End Get
            Set(ByVal value As Field)
                _Processamento_dda = value
            End Set
        End Property
        Private _Processamento_dda As Field
    End Class
    ''' <summary>
    ''' One holder per entity instance, created with the object, so separate entities never share
    ''' Field slots.
    ''' </summary>
    Private fields As _ArquivoDDA.MyFields = New _ArquivoDDA.MyFields()

    ''' <summary>
    ''' Sets the table name that LoadAll, LoadByPrimaryKey and the insert, update and delete
    ''' commands all read. A derived class that changes QuerySource redirects every one of them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ArquivoDDA"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The overload that takes an ArquivoDDAInfo also calls
    ''' MyBase.AddNew directly.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter dictionary because the statement has no parameters. The
    ''' result is whatever MyBase.LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing

        Dim sql As String


        ' The table name is concatenated here without square brackets. LoadByPrimaryKey, the
        ' insert command and the delete command all bracket it.
        sql = "SELECT * FROM " & QuerySource

        Return MyBase.LoadFromSql(sql, parms)
    End Function


    Public Overridable Function LoadByPrimaryKey( _
        ByVal Id_dda As Integer _
        ) As Boolean

        ' A one-entry dictionary mapping the @Id_dda parameter to the requested key.
        ' CriaDeclaracaoParametros turns this same dictionary into the text that opens the
        ' statement, and LoadFromSql receives it as well.
        Dim prms As New ListDictionary()
        Dim valores As String = ""
        prms.Add(_ArquivoDDA.Parameters.Id_dda, Id_dda)

        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(prms)

        ' valores is still an empty string at this point, so this only appends "SELECT * FROM
        ' [ArquivoDDA] WHERE ". The key predicate is attached later, when the statement is passed
        ' to LoadFromSql.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & valores

        ' GetWherePrimaryKey builds the predicate from the base entity's primary-key definition,
        ' which GetPrimaryKeyFields limits to Id_dda. For Id_dda = 42, the dictionary holds
        ' @Id_dda → 42 and the final text is the declaration, then the SELECT, then this
        ' predicate.
        valores = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & valores, prms)
    End Function

#Region "Column Names"
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Id_dda As String = "Id_dda"
        Public Const Empresa_dda As String = "Empresa_dda"
        Public Const Banco_dda As String = "Banco_dda"
        Public Const Conta_dda As String = "Conta_dda"
        Public Const UsrCad_dda As String = "UsrCad_dda"
        Public Const DataCad_dda As String = "DataCad_dda"
        Public Const NomeArquivo_dda As String = "NomeArquivo_dda"
        Public Const LocalArquivo_dda As String = "LocalArquivo_dda"
        Public Const HeaderArquivo_dda As String = "HeaderArquivo_dda"
        Public Const Processamento_dda As String = "Processamento_dda"
    End Class
#End Region

#Region "Parameters"
    <ComClass()> _
    Public Class ArquivoDDAColumnNames
        Public ReadOnly Property Id_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.Id_dda
            End Get
        End Property
        Public ReadOnly Property Empresa_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.Empresa_dda
            End Get
        End Property
        Public ReadOnly Property Banco_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.Banco_dda
            End Get
        End Property
        Public ReadOnly Property Conta_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.Conta_dda
            End Get
        End Property
        Public ReadOnly Property UsrCad_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.UsrCad_dda
            End Get
        End Property
        Public ReadOnly Property DataCad_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.DataCad_dda
            End Get
        End Property
        Public ReadOnly Property NomeArquivo_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.NomeArquivo_dda
            End Get
        End Property
        Public ReadOnly Property LocalArquivo_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.LocalArquivo_dda
            End Get
        End Property
        Public ReadOnly Property HeaderArquivo_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.HeaderArquivo_dda
            End Get
        End Property
        Public ReadOnly Property Processamento_dda() As String
            Get
                Return _ArquivoDDA.ColumnNames.Processamento_dda
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused afterwards.
    ''' </summary>
    dim _ArquivoDDAColumnNames as ArquivoDDAColumnNames

    ''' <summary>
    ''' Lazily creates the wrapper once, so every call on the same entity returns the same
    ''' ArquivoDDAColumnNames instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ArquivoDDAColumnNames
        If _ArquivoDDAColumnNames is Nothing then
               _ArquivoDDAColumnNames = new ArquivoDDAColumnNames()
        End If
        Return _ArquivoDDAColumnNames
    End Function

    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Id_dda() As Parameter
            Get
                ' Size 0 is passed for the fixed-width types Int, SmallInt, DateTime and TinyInt.
                ' VarChar columns pass their lengths (20 for Conta_dda and 8 for UsrCad_dda), and
                ' Text columns pass 2147483647, which is Integer.MaxValue.
                Return UAUADODBUtil.CriaADODBAParameter("@Id_dda", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_dda() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dda", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Banco_dda() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_dda", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Conta_dda() As Parameter
            Get
                ' The length of 20 declared here goes with the String property Conta_dda.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_dda", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_dda() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_dda", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_dda() As Parameter
            Get
                ' DateTime here matches the DateTime property DataCad_dda. DataCad_dda is also the
                ' only column that ValidaDadosNotNull inspects.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_dda", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NomeArquivo_dda() As Parameter
            Get
                ' Integer.MaxValue is used as the size for every Text column: NomeArquivo_dda,
                ' LocalArquivo_dda and HeaderArquivo_dda.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeArquivo_dda", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property
        Public Shared ReadOnly Property LocalArquivo_dda() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LocalArquivo_dda", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property
        Public Shared ReadOnly Property HeaderArquivo_dda() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HeaderArquivo_dda", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property
        Public Shared ReadOnly Property Processamento_dda() As Parameter
            Get
                ' TinyInt goes with the Byte property Processamento_dda, so values range from 0 to
                ' 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Processamento_dda", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class
#End Region    

#Region "Join Clause"
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. It wraps the same JoinParameter, so conditions it adds land
        ''' in the same JoinConditions dictionary that this class reads and clears.
        ''' </summary>
        ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the JoinParameter. This class keeps no list of its own, so a new JoinClause
        ''' over the same JoinParameter sees columns added earlier.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns taken from the joined table. Join conditions and the
        ''' cached JoinCondition fields are left unchanged.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Eliminara todas as ligações feitas com as outras colunas.
        ''' Elas podem ser joins ou filtros  ( "id_dda" = 10 )
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_dda_J = Nothing
            Me._Empresa_dda_J = Nothing
            Me._Banco_dda_J = Nothing
            Me._Conta_dda_J = Nothing
            Me._UsrCad_dda_J = Nothing
            Me._DataCad_dda_J = Nothing
            Me._NomeArquivo_dda_J = Nothing
            Me._LocalArquivo_dda_J = Nothing
            Me._HeaderArquivo_dda_J = Nothing
            Me._Processamento_dda_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona um join para esta coluna.
        ''' ColumnParameter é usado para pegar o nome da coluna caso FromJoinClause esteja setado como Nothing.
        ''' Caso FromJoinClause esteja setado, entao partira do pressuposto que a coluna do ColumnParameter pertence
        ''' ao FromJoinClause. Exemplo:
        ''' 
        ''' [Esta_Coluna].AddJoinCondition( Nothing, PaisColumn.Id_pais, ... ) Unira esta coluna com a coluna Id_pais da tabela Pais.
        ''' [Esta_Coluna].AddJoinCondition( JoinClause_Pais, Pais.Id_pais, ... ) Unira esta colua com a coluna Id_pais da tabela Pais
        ''' que foi anteriormente adicionada.
        ''' 
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            ' Builds the dictionary key for the condition. With no FromJoinClause the key is the
            ' bare name, for example "Banco_dda" from @Banco_dda. With a FromJoinClause whose
            ' alias is B, the key becomes "[B].[Banco_dda]".
            Dim Column as String
            If FromJoinClause Is Nothing Then
                Column = ColumnParameter.Name.Replace("@", "")
            Else
                Column = "["+ FromJoinClause._joinparameter.JoinedAlias() +"].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim ParameterJoin as JoinCondition

            ' An existing key returns the condition already stored. On a repeated call the Operand
            ' argument is ignored, and the first caller's operand stays in effect.
            If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
               ParameterJoin = Me._joinparameter.JoinConditions(Column)
            Else
               ' The last argument is Nothing here, whereas the tear-off properties pass
               ' "ArquivoDDA". A bare key such as "Banco_dda" is shared with TearOff.Banco_dda, so
               ' whichever call comes first decides which form is stored.
               ParameterJoin = New JoinCondition( Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
               Me._joinparameter.AddJoinCondition(ParameterJoin)
            End If

            Return ParameterJoin
        End Function

        ''' <summary>
        ''' The first read goes through TearOff, which finds or adds the condition by its bare
        ''' column name. The object is then cached until ClearJoinConditions sets it to Nothing.
        ''' </summary>
        ReadOnly Property Id_dda() as JoinCondition
            Get
                If _Id_dda_J is Nothing then
                    _Id_dda_J = TearOff.Id_dda
                End If
                Return _Id_dda_J
            End Get
        End Property
        ReadOnly Property Empresa_dda() as JoinCondition
            Get
                If _Empresa_dda_J is Nothing then
                    _Empresa_dda_J = TearOff.Empresa_dda
                End If
                Return _Empresa_dda_J
            End Get
        End Property
        ReadOnly Property Banco_dda() as JoinCondition
            Get
                If _Banco_dda_J is Nothing then
                    _Banco_dda_J = TearOff.Banco_dda
                End If
                Return _Banco_dda_J
            End Get
        End Property
        ReadOnly Property Conta_dda() as JoinCondition
            Get
                If _Conta_dda_J is Nothing then
                    _Conta_dda_J = TearOff.Conta_dda
                End If
                Return _Conta_dda_J
            End Get
        End Property
        ReadOnly Property UsrCad_dda() as JoinCondition
            Get
                If _UsrCad_dda_J is Nothing then
                    _UsrCad_dda_J = TearOff.UsrCad_dda
                End If
                Return _UsrCad_dda_J
            End Get
        End Property
        ReadOnly Property DataCad_dda() as JoinCondition
            Get
                If _DataCad_dda_J is Nothing then
                    _DataCad_dda_J = TearOff.DataCad_dda
                End If
                Return _DataCad_dda_J
            End Get
        End Property
        ReadOnly Property NomeArquivo_dda() as JoinCondition
            Get
                If _NomeArquivo_dda_J is Nothing then
                    _NomeArquivo_dda_J = TearOff.NomeArquivo_dda
                End If
                Return _NomeArquivo_dda_J
            End Get
        End Property
        ReadOnly Property LocalArquivo_dda() as JoinCondition
            Get
                If _LocalArquivo_dda_J is Nothing then
                    _LocalArquivo_dda_J = TearOff.LocalArquivo_dda
                End If
                Return _LocalArquivo_dda_J
            End Get
        End Property
        ReadOnly Property HeaderArquivo_dda() as JoinCondition
            Get
                If _HeaderArquivo_dda_J is Nothing then
                    _HeaderArquivo_dda_J = TearOff.HeaderArquivo_dda
                End If
                Return _HeaderArquivo_dda_J
            End Get
        End Property
        ReadOnly Property Processamento_dda() as JoinCondition
            Get
                If _Processamento_dda_J is Nothing then
                    _Processamento_dda_J = TearOff.Processamento_dda
                End If
                Return _Processamento_dda_J
            End Get
        End Property

        ''' <summary>
        ''' Cached conditions, one per column. ClearJoinConditions resets every one of them together
        ''' with the JoinConditions dictionary, so none points to a condition that has been removed.
        ''' </summary>
        Private _Id_dda_J as JoinCondition = Nothing
        Private _Empresa_dda_J as JoinCondition = Nothing
        Private _Banco_dda_J as JoinCondition = Nothing
        Private _Conta_dda_J as JoinCondition = Nothing
        Private _UsrCad_dda_J as JoinCondition = Nothing
        Private _DataCad_dda_J as JoinCondition = Nothing
        Private _NomeArquivo_dda_J as JoinCondition = Nothing
        Private _LocalArquivo_dda_J as JoinCondition = Nothing
        Private _HeaderArquivo_dda_J as JoinCondition = Nothing
        Private _Processamento_dda_J as JoinCondition = Nothing

        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub

            ReadOnly Property Id_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.Id_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.Id_dda)
                    Else
                        ' A new condition uses Operand.Equal and passes "ArquivoDDA" as its final
                        ' argument. AddJoinCondition on the JoinParameter then stores it under the
                        ' column name, which is the key the lookup above uses.
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.Id_dda, _ArquivoDDA.Parameters.Id_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property Empresa_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.Empresa_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.Empresa_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.Empresa_dda, _ArquivoDDA.Parameters.Empresa_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property Banco_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.Banco_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.Banco_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.Banco_dda, _ArquivoDDA.Parameters.Banco_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property Conta_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.Conta_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.Conta_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.Conta_dda, _ArquivoDDA.Parameters.Conta_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property UsrCad_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.UsrCad_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.UsrCad_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.UsrCad_dda, _ArquivoDDA.Parameters.UsrCad_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property DataCad_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.DataCad_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.DataCad_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.DataCad_dda, _ArquivoDDA.Parameters.DataCad_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property NomeArquivo_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.NomeArquivo_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.NomeArquivo_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.NomeArquivo_dda, _ArquivoDDA.Parameters.NomeArquivo_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property LocalArquivo_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.LocalArquivo_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.LocalArquivo_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.LocalArquivo_dda, _ArquivoDDA.Parameters.LocalArquivo_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property HeaderArquivo_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.HeaderArquivo_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.HeaderArquivo_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.HeaderArquivo_dda, _ArquivoDDA.Parameters.HeaderArquivo_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property
            ReadOnly Property Processamento_dda() as JoinCondition
                Get
                    Dim Parameter as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_ArquivoDDA.ColumnNames.Processamento_dda) Then
                        Parameter = Me._clause.JoinConditions(_ArquivoDDA.ColumnNames.Processamento_dda)
                    Else
                        Parameter = New JoinCondition(_ArquivoDDA.ColumnNames.Processamento_dda, _ArquivoDDA.Parameters.Processamento_dda, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoDDA")
                        Me._clause.AddJoinCondition(Parameter)
                    End If
                    Return Parameter
                End Get
            End Property

            ''' <summary>
            ''' The shared JoinParameter. Both this tear-off and its owning JoinClause read and
            ''' write its JoinConditions.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' Passed in by the constructor. Every method of the clause reads or changes this one
        ''' object.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every lookup, or Nothing when the alias is absent.
        ''' The cached JoinCondition fields of one wrapper are not seen by the next lookup. The
        ''' conditions themselves persist, because they live in the underlying JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

#End Region    

#Region "Properts_Access"
    ''' <summary>
    ''' Each typed property passes its MyFields slot and column name to GetField and then converts
    ''' with the matching typed helper. These typed properties do not check for NULL themselves. The
    ''' s_ string properties do that check before reading.
    ''' </summary>
    Public Overridable Property Id_dda() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.Id_dda, "Id_dda"))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.Id_dda, "Id_dda"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short goes with the SmallInt parameter of Empresa_dda. Banco_dda uses Short in the same way.
    ''' </summary>
    Public Overridable Property Empresa_dda() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Empresa_dda, "Empresa_dda"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Empresa_dda, "Empresa_dda"), Value)
        End Set
    End Property

    Public Overridable Property Banco_dda() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Banco_dda, "Banco_dda"))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Banco_dda, "Banco_dda"), Value)
        End Set
    End Property

    Public Overridable Property Conta_dda() As String
        Get
            Return Me.GetString(Me.GetField(fields.Conta_dda, "Conta_dda"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Conta_dda, "Conta_dda"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_dda() As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_dda, "UsrCad_dda"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrCad_dda, "UsrCad_dda"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime goes with the DateTime parameter. AddNew and GetInfoData copy this column without a
    ''' null check.
    ''' </summary>
    Public Overridable Property DataCad_dda() As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_dda, "DataCad_dda"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_dda, "DataCad_dda"), Value)
        End Set
    End Property

    Public Overridable Property NomeArquivo_dda() As String
        Get
            Return Me.GetString(Me.GetField(fields.NomeArquivo_dda, "NomeArquivo_dda"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.NomeArquivo_dda, "NomeArquivo_dda"), Value)
        End Set
    End Property

    Public Overridable Property LocalArquivo_dda() As String
        Get
            Return Me.GetString(Me.GetField(fields.LocalArquivo_dda, "LocalArquivo_dda"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.LocalArquivo_dda, "LocalArquivo_dda"), Value)
        End Set
    End Property

    Public Overridable Property HeaderArquivo_dda() As String
        Get
            Return Me.GetString(Me.GetField(fields.HeaderArquivo_dda, "HeaderArquivo_dda"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.HeaderArquivo_dda, "HeaderArquivo_dda"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte goes with the TinyInt parameter. Like DataCad_dda, it is copied without a null check.
    ''' </summary>
    Public Overridable Property Processamento_dda() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Processamento_dda, "Processamento_dda"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Processamento_dda, "Processamento_dda"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string form maps NULL to String.Empty on read. On write, an empty value sets the column
    ''' to NULL, and any other text is parsed by SetIntegerAsString and stored through the typed
    ''' property. Setting s_Id_dda = "" and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_Id_dda() As String
        Get
            Return If(Me.IsColumnNull("Id_dda"), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.Id_dda, "Id_dda")))
        End Get
        Set(ByVal Value As String)
            ' In Visual Basic, String.Empty = Nothing compares as equal. Assigning Nothing
            ' therefore also makes the column NULL.
            If String.Empty = value Then
                Me.SetColumnNull("Id_dda")
        Else
                Me.Id_dda = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_dda() As String
        Get
            Return If(Me.IsColumnNull("Empresa_dda"), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.Empresa_dda, "Empresa_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_dda")
        Else
                Me.Empresa_dda = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_dda() As String
        Get
            Return If(Me.IsColumnNull("Banco_dda"), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.Banco_dda, "Banco_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Banco_dda")
        Else
                Me.Banco_dda = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty string cannot be stored through this property, because ""
    ''' becomes NULL. Use Conta_dda directly to store an empty value.
    ''' </summary>
    Public Overridable Property s_Conta_dda() As String
        Get
            Return If(Me.IsColumnNull("Conta_dda"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.Conta_dda, "Conta_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Conta_dda")
        Else
                Me.Conta_dda = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_dda() As String
        Get
            Return If(Me.IsColumnNull("UsrCad_dda"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_dda, "UsrCad_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_dda")
        Else
                Me.UsrCad_dda = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetDateTimeAsString before assignment. Reading returns "" for NULL
    ''' and otherwise GetDateTimeAsString's rendering of the stored value.
    ''' </summary>
    Public Overridable Property s_DataCad_dda() As String
        Get
            Return If(Me.IsColumnNull("DataCad_dda"), String.Empty, Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_dda, "DataCad_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_dda")
        Else
                Me.DataCad_dda = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NomeArquivo_dda() As String
        Get
            Return If(Me.IsColumnNull("NomeArquivo_dda"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.NomeArquivo_dda, "NomeArquivo_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NomeArquivo_dda")
        Else
                Me.NomeArquivo_dda = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LocalArquivo_dda() As String
        Get
            Return If(Me.IsColumnNull("LocalArquivo_dda"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.LocalArquivo_dda, "LocalArquivo_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("LocalArquivo_dda")
        Else
                Me.LocalArquivo_dda = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HeaderArquivo_dda() As String
        Get
            Return If(Me.IsColumnNull("HeaderArquivo_dda"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.HeaderArquivo_dda, "HeaderArquivo_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("HeaderArquivo_dda")
        Else
                Me.HeaderArquivo_dda = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' NULL reads as "". Non-empty text goes through SetByteAsString into the Byte property, so it
    ''' must fit the TinyInt range of 0 to 255.
    ''' </summary>
    Public Overridable Property s_Processamento_dda() As String
        Get
            Return If(Me.IsColumnNull("Processamento_dda"), String.Empty, Me.GetByteAsString(Me.GetField(Me.fields.Processamento_dda, "Processamento_dda")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Processamento_dda")
        Else
                Me.Processamento_dda = Me.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region  

    ''' <summary>
    ''' Appends all ten parameters, with Id_dda last. It then lists every column except Id_dda with
    ''' a "?" for each. The identity is returned through a final "?" that binds to the last
    ''' parameter, Id_dda, because ADO placeholders bind by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim strValores As StringBuilder = New StringBuilder()
        Dim strCampos As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The column name comes from the parameter name with "@" removed. Nine names and nine
        ' placeholders are produced, such as "[Empresa_dda],...,[Processamento_dda]" and
        ' "?,?,?,?,?,?,?,?,?".
        For Each p As UAUADODB.Parameter In cmd.Parameters
            If p.Name <> _ArquivoDDA.Parameters.Id_dda.Name Then
                strCampos.Append("[")
                strCampos.Append(p.Name.Replace("@", ""))
                strCampos.Append("],")
                strValores.Append("?,")
            End If
        Next

        Dim parm As UAUADODB.Parameter = New ParameterClass()
        ' Id_dda becomes an output parameter. The "SELECT ? = SCOPE_IDENTITY()" part of the text
        ' then fills it with the identity value generated by the INSERT.
        cmd.Parameters(_ArquivoDDA.Parameters.Id_dda.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) removes the trailing comma from each list. Nine columns are
        ' always appended, so the length is never zero here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", _
                                            New Object() {Me.QuerySource, _
                                              strCampos.ToString(0, (strCampos.Length - 1)), _
                                              strValores.ToString(0, (strValores.Length - 1)), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same ten parameters, in the same order, as the insert. MyBase.GetSQLUpdate builds
    ''' the statement from that collection, so the order in CreateParameters affects both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)


        Return cmd

    End Function

    ''' <summary>
    ''' Binds only the Id_dda parameter. The statement is the parameter declaration followed by
    ''' DELETE with the base primary-key predicate, the same pattern LoadByPrimaryKey uses for its
    ''' SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQLWhere As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ArquivoDDA.Parameters.Id_dda)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= ("DELETE FROM [" _
                    + (Me.QuerySource + ("] WHERE " + MyBase.GetWherePrimaryKey())))
        Return cmd
    End Function

    ''' <summary>
    ''' The order matters: the insert's placeholders bind by position, and Id_dda must stay last for
    ''' the trailing "SELECT ? = SCOPE_IDENTITY()" placeholder to bind to it. If a column is added,
    ''' it must go before Id_dda.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ArquivoDDA.Parameters.Empresa_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.Banco_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.Conta_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.UsrCad_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.DataCad_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.NomeArquivo_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.LocalArquivo_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.HeaderArquivo_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.Processamento_dda)
        cmd.Parameters.Append(_ArquivoDDA.Parameters.Id_dda)

    End Sub

    ''' <summary>
    ''' Id_dda is the only key column. GetWherePrimaryKey, FindByPrimaryKey and the delete command
    ''' all rely on this.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Id_dda"}
    End Function

    ''' <summary>
    ''' The same column is reported as the identity. GetInsertCommand leaves it out of the column
    ''' list and reads it back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Id_dda"
    End Function

    ''' <summary>
    ''' This positions the cursor by rewinding and then stepping forward, so the cost grows with
    ''' Index. Index &lt;= 0 leaves the cursor on the first row. Index &gt;= RowCount steps
    ''' RowCount - 1 times, which moves to the last row. With RowCount = 3, Index = 2 gives two
    ''' MoveNext calls and lands on the third row. Index = 5 gives two MoveNext calls and lands
    ''' on the last row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        ElseIf Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()

        For i As Integer = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub

#Region "Define Joins"

    ''' <summary>
    ''' The proxy is created on first use and registered with the query exactly once through
    ''' SetJoins. Later reads return the same proxy, so joins added through it stay visible to the
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
            Get
                If _joins is Nothing Then
                    _joins = New JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property
    Private _joins As JoinsProxy = Nothing

#End Region

#Region "Valida Inclusão e alteração"
    ''' <summary>
    ''' Currently runs only the not-null check. The bare Throw rethrows the original exception with
    ''' its stack trace intact, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objArquivoDDAInfo as ArquivoDDAInfo)
        Try
            ValidaDadosNotNull(objArquivoDDAInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Id_dda As Integer)

    End Sub
    ''' <summary>
    ''' Collects invalid column names into a comma-terminated list and throws once if the list is
    ''' not empty. Only DataCad_dda is tested, so a null in any other column is never reported here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objArquivoDDAInfo as ArquivoDDAInfo)
        Dim NomeColunasInvalidas As String = ""

        Try
            ' When this comparison holds, "DataCad_dda," is appended. The exception then carries
            ' that text, including its trailing comma.
            If objArquivoDDAInfo.DataCad_dda = "#12:00:00 AM#" Then
                NomeColunasInvalidas += "DataCad_dda,"
            End If
            If NomeColunasInvalidas <> "" Then
                Throw new ExceptionValoresInvalidos("",NomeColunasInvalidas)
            End If
        Catch ex as Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNew"
    ''' <summary>
    ''' Validates first, so an invalid Info adds no row. With no rows loaded, a new row is always
    ''' added. Otherwise FindByPrimaryKey looks for the Info's key. When that search ends at EOF a
    ''' row is added; when it finds a match, that existing row is overwritten in place.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objArquivoDDAInfo as ArquivoDDAInfo)
        Try
            ValidaDados(objArquivoDDAInfo)

            If  Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objArquivoDDAInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Each nullable column either becomes NULL or takes the Info's value. Id_dda is never
            ' copied, because it is the identity the database assigns.
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.Empresa_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.Empresa_dda)
            Else               
                Me.Empresa_dda = objArquivoDDAInfo.Empresa_dda
            End If
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.Banco_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.Banco_dda)
            Else               
                Me.Banco_dda = objArquivoDDAInfo.Banco_dda
            End If
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.Conta_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.Conta_dda)
            Else               
                Me.Conta_dda = objArquivoDDAInfo.Conta_dda
            End If
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.UsrCad_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.UsrCad_dda)
            Else               
                Me.UsrCad_dda = objArquivoDDAInfo.UsrCad_dda
            End If
            ' Copied without a null check. DataCad_dda has already passed ValidaDadosNotNull.
            Me.DataCad_dda = objArquivoDDAInfo.DataCad_dda
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.NomeArquivo_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.NomeArquivo_dda)
            Else               
                Me.NomeArquivo_dda = objArquivoDDAInfo.NomeArquivo_dda
            End If
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.LocalArquivo_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.LocalArquivo_dda)
            Else               
                Me.LocalArquivo_dda = objArquivoDDAInfo.LocalArquivo_dda
            End If
            If objArquivoDDAInfo.IsColumnNull(objArquivoDDAInfo.ColumnNames.HeaderArquivo_dda) Then
                MyBase.SetColumnNull(objArquivoDDAInfo.ColumnNames.HeaderArquivo_dda)
            Else               
                Me.HeaderArquivo_dda = objArquivoDDAInfo.HeaderArquivo_dda
            End If
            ' Copied without a null check. A null Processamento_dda in the Info is therefore not
            ' passed on as NULL.
            Me.Processamento_dda = objArquivoDDAInfo.Processamento_dda
        Catch ex as Exception
            Throw
        End Try
    End Sub
#End Region	

#Region "Insert"
    ''' <summary>
    ''' After validation, MyBase.Insert receives the Info. The return value is read from the Info
    ''' after that call, so it is whatever Id_dda the Info holds once the base insert finishes.
    ''' </summary>
    Public Function Insert(ByVal objArquivoDDAInfo as ArquivoDDAInfo) as Integer
        Try
            ValidaDados(objArquivoDDAInfo)
            MyBase.Insert(objArquivoDDAInfo)
            Return objArquivoDDAInfo.Id_dda
        Catch ex as Exception
            Throw
        End Try
    End Function
#End Region	

#Region "Alter"
    ''' <summary>
    ''' Validates, then hands the whole Info to MyBase.Alter. Any exception from either step is
    ''' rethrown unchanged.
    ''' </summary>
    Public  Sub Alter(ByVal objArquivoDDAInfo as ArquivoDDAInfo)
        Try
            ValidaDados(objArquivoDDAInfo)
            MyBase.Alter(objArquivoDDAInfo)	
        Catch ex as Exception
            Throw
        End Try
    End Sub
#End Region	

#Region "Delete"
    ''' <summary>
    ''' Wraps the key in a new Info that has only Id_dda set and delegates to the Info overload. The
    ''' row is identified only by its key.
    ''' </summary>
    Public Sub Delete(ByVal Id_dda As Integer)
        Try
            ValidaDELETE(Id_dda)
            Dim objArquivoDDAInfo As ArquivoDDAInfo = new ArquivoDDAInfo()
            objArquivoDDAInfo.Id_dda = Id_dda
            Delete(objArquivoDDAInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first. If rows are loaded, the same key is then removed from the
    ''' in-memory set so the local rows stay in line with the database, and the caller's cursor
    ''' position and filter are preserved.
    ''' </summary>
    Public Sub Delete(ByVal objArquivoDDAInfo as ArquivoDDAInfo)
        Dim objArquivoDDA As ArquivoDDA = new ArquivoDDA()
        Try
            ValidaDELETE(objArquivoDDAInfo.Id_dda)
            MyBase.Delete(objArquivoDDAInfo)
            If (Me.RowCount <> 0) Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' they are restored at the end whether or not a matching row was found.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A temporary Info carrying only the key, so the search matches on Id_dda alone.
                Dim objArquivoDDATMP As ArquivoDDAInfo = new ArquivoDDAInfo()
                objArquivoDDATMP.Id_dda = objArquivoDDAInfo.Id_dda
                MyBase.FindByPrimaryKey(objArquivoDDATMP)
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row found by the key is removed
                    ' from the view and has its changes accepted.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex as Exception
            Throw
        End Try
    End Sub
#End Region	

#Region "GetInfoData e SetInfoData"
    ''' <summary>
    ''' Returns a blank ArquivoDDAInfo when the cursor is at EOF or BOF. Otherwise it copies the
    ''' current row. Nullable columns that are NULL are skipped, leaving the Info's own defaults.
    ''' Id_dda, DataCad_dda and Processamento_dda are always copied, which mirrors how AddNew treats
    ''' these columns.
    ''' </summary>
    Public Function GetInfoData() as ArquivoDDAInfo
        Dim objArquivoDDAInfo As ArquivoDDAInfo = new ArquivoDDAInfo()

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objArquivoDDAInfo.Id_dda = Me.Id_dda
            If Not MyBase.IsColumnNull("Empresa_dda") Then
                objArquivoDDAInfo.Empresa_dda = Me.Empresa_dda
            End If
            If Not MyBase.IsColumnNull("Banco_dda") Then
                objArquivoDDAInfo.Banco_dda = Me.Banco_dda
            End If
            If Not MyBase.IsColumnNull("Conta_dda") Then
                objArquivoDDAInfo.Conta_dda = Me.Conta_dda
            End If
            If Not MyBase.IsColumnNull("UsrCad_dda") Then
                objArquivoDDAInfo.UsrCad_dda = Me.UsrCad_dda
            End If
            objArquivoDDAInfo.DataCad_dda = Me.DataCad_dda
            If Not MyBase.IsColumnNull("NomeArquivo_dda") Then
                objArquivoDDAInfo.NomeArquivo_dda = Me.NomeArquivo_dda
            End If
            If Not MyBase.IsColumnNull("LocalArquivo_dda") Then
                objArquivoDDAInfo.LocalArquivo_dda = Me.LocalArquivo_dda
            End If
            If Not MyBase.IsColumnNull("HeaderArquivo_dda") Then
                objArquivoDDAInfo.HeaderArquivo_dda = Me.HeaderArquivo_dda
            End If
            objArquivoDDAInfo.Processamento_dda = Me.Processamento_dda

        End If
        Return objArquivoDDAInfo
    End Function
#End Region	

End Class
