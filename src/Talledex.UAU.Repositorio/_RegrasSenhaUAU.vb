' Maps the RegrasSenhaUAU table onto a row-based entity built on SqlClientEntity and ADODB
' commands. It loads rows, exposes each column as both a typed property and a null-aware string
' property, and supplies the INSERT, UPDATE and DELETE commands the base class runs. Query
' building goes through three helper clauses, Where, Aggregate and Joins. Each is created on first
' access and feeds conditions into the entity's shared Query object. Column text comes from the
' ColumnNames constants and ADODB parameters from the Parameters class, and these two must stay
' aligned. The info-object methods copy values between a RegrasSenhaUAUInfo and the current row,
' so the cursor must be on the intended row before GetInfoData or the typed setters are used.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Table-level entity that subclasses build on. The constructor fixes QuerySource, which the
''' SELECT, INSERT and DELETE text and every where registration in this class read.
''' </summary>
Public MustInherit Class _RegrasSenhaUAU
    Inherits Talledex.Uau.DAL.SqlClientEntity

#Region " ColumnNames "
    ''' <summary>
    ''' Compile-time column names. The where, aggregate and join tear-offs take their column text
    ''' from these constants. The typed and string properties and GetInfoData repeat the same names
    ''' as literals, so renaming a column means changing both places and the matching Parameters
    ''' entry.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_RgrShUau As String = "Num_RgrShUau"
        Public Const TamanhoMinimo_RgrShUau As String = "TamanhoMinimo_RgrShUau"
        Public Const SenhaForte_RgrShUau As String = "SenhaForte_RgrShUau"
        Public Const QtdeHistorico_RgrShUau As String = "QtdeHistorico_RgrShUau"
        Public Const DiasExpiracao_RgrShUau As String = "DiasExpiracao_RgrShUau"
        Public Const InativarUsuario_RgrShUau As String = "InativarUsuario_RgrShUau"
        Public Const MetodoLogin_RgrShUau As String = "MetodoLogin_RgrShUau"
        Public Const DominioAD_RgrShUau As String = "DominioAD_RgrShUau"
        Public Const LoginAutomatico_RgrShUau As String = "LoginAutomatico_RgrShUau"
    End Class
#End Region
#Region " RegrasSenhaUAUColumnNames "
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. A ComClass exposes instance members, so each read-only
    ''' property returns the matching constant. ColumnNamesCOM hands out one cached instance per
    ''' entity.
    ''' </summary>
    <ComClass()> _
    Public Class RegrasSenhaUAUColumnNames
        Public ReadOnly Property Num_RgrShUau() As String
            Get
                Return ColumnNames.Num_RgrShUau
            End Get
        End Property
        Public ReadOnly Property TamanhoMinimo_RgrShUau() As String
            Get
                Return ColumnNames.TamanhoMinimo_RgrShUau
            End Get
        End Property
        Public ReadOnly Property SenhaForte_RgrShUau() As String
            Get
                Return ColumnNames.SenhaForte_RgrShUau
            End Get
        End Property
        Public ReadOnly Property QtdeHistorico_RgrShUau() As String
            Get
                Return ColumnNames.QtdeHistorico_RgrShUau
            End Get
        End Property
        Public ReadOnly Property DiasExpiracao_RgrShUau() As String
            Get
                Return ColumnNames.DiasExpiracao_RgrShUau
            End Get
        End Property
        Public ReadOnly Property InativarUsuario_RgrShUau() As String
            Get
                Return ColumnNames.InativarUsuario_RgrShUau
            End Get
        End Property
        Public ReadOnly Property MetodoLogin_RgrShUau() As String
            Get
                Return ColumnNames.MetodoLogin_RgrShUau
            End Get
        End Property
        Public ReadOnly Property DominioAD_RgrShUau() As String
            Get
                Return ColumnNames.DominioAD_RgrShUau
            End Get
        End Property
        Public ReadOnly Property LoginAutomatico_RgrShUau() As String
            Get
                Return ColumnNames.LoginAutomatico_RgrShUau
            End Get
        End Property
    End Class
#End Region
#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the next query. Each column property creates and registers a
    ''' WhereParameter with the entity's Query on its first read and then caches it. Reading
    ''' Where.TamanhoMinimo_RgrShUau twice therefore yields one condition, not two.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity. The tear-off reaches the entity's Query and QuerySource through
        ''' this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per clause and reused. The tear-off keeps no cache of its own, so all
        ''' per-column caching lives in the _W fields of this class.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read calls the tear-off, which registers the condition, and stores the result
        ''' in _Num_RgrShUau_W. Later reads return that object without registering again, until
        ''' WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Num_RgrShUau() As WhereParameter
            Get
                If Me._Num_RgrShUau_W Is Nothing Then
                    Me._Num_RgrShUau_W = TearOff.Num_RgrShUau
                End If
                Return Me._Num_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Same register-once-then-cache pattern. The bound parameter is TinyInt, so comparison
        ''' values fall within 0 to 255.
        ''' </summary>
        Public ReadOnly Property TamanhoMinimo_RgrShUau() As WhereParameter
            Get
                If Me._TamanhoMinimo_RgrShUau_W Is Nothing Then
                    Me._TamanhoMinimo_RgrShUau_W = TearOff.TamanhoMinimo_RgrShUau
                End If
                Return Me._TamanhoMinimo_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Caches a filter on the Bit column built from Parameters.SenhaForte_RgrShUau.
        ''' </summary>
        Public ReadOnly Property SenhaForte_RgrShUau() As WhereParameter
            Get
                If Me._SenhaForte_RgrShUau_W Is Nothing Then
                    Me._SenhaForte_RgrShUau_W = TearOff.SenhaForte_RgrShUau
                End If
                Return Me._SenhaForte_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TinyInt filter, registered on first read like the other columns.
        ''' </summary>
        Public ReadOnly Property QtdeHistorico_RgrShUau() As WhereParameter
            Get
                If Me._QtdeHistorico_RgrShUau_W Is Nothing Then
                    Me._QtdeHistorico_RgrShUau_W = TearOff.QtdeHistorico_RgrShUau
                End If
                Return Me._QtdeHistorico_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TinyInt filter. A second read after WhereClauseReset registers a new condition,
        ''' because the reset set this cache back to Nothing.
        ''' </summary>
        Public ReadOnly Property DiasExpiracao_RgrShUau() As WhereParameter
            Get
                If Me._DiasExpiracao_RgrShUau_W Is Nothing Then
                    Me._DiasExpiracao_RgrShUau_W = TearOff.DiasExpiracao_RgrShUau
                End If
                Return Me._DiasExpiracao_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached filter on a Bit column, registered with the Equal operand by the tear-off.
        ''' </summary>
        Public ReadOnly Property InativarUsuario_RgrShUau() As WhereParameter
            Get
                If Me._InativarUsuario_RgrShUau_W Is Nothing Then
                    Me._InativarUsuario_RgrShUau_W = TearOff.InativarUsuario_RgrShUau
                End If
                Return Me._InativarUsuario_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TinyInt filter. The typed property of the same name treats this column as a plain
        ''' Byte.
        ''' </summary>
        Public ReadOnly Property MetodoLogin_RgrShUau() As WhereParameter
            Get
                If Me._MetodoLogin_RgrShUau_W Is Nothing Then
                    Me._MetodoLogin_RgrShUau_W = TearOff.MetodoLogin_RgrShUau
                End If
                Return Me._MetodoLogin_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached filter on the VarChar(255) column, the only string column of the table.
        ''' </summary>
        Public ReadOnly Property DominioAD_RgrShUau() As WhereParameter
            Get
                If Me._DominioAD_RgrShUau_W Is Nothing Then
                    Me._DominioAD_RgrShUau_W = TearOff.DominioAD_RgrShUau
                End If
                Return Me._DominioAD_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Bit filter, the last of the nine columns that WhereClauseReset clears.
        ''' </summary>
        Public ReadOnly Property LoginAutomatico_RgrShUau() As WhereParameter
            Get
                If Me._LoginAutomatico_RgrShUau_W Is Nothing Then
                    Me._LoginAutomatico_RgrShUau_W = TearOff.LoginAutomatico_RgrShUau
                End If
                Return Me._LoginAutomatico_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Drops all nine cached where parameters and then asks the Query to flush its where list.
        ''' Clearing the caches matters: without it, a later read of Where.X would return the old
        ''' object without registering it again.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_RgrShUau_W = Nothing
            Me._TamanhoMinimo_RgrShUau_W = Nothing
            Me._SenhaForte_RgrShUau_W = Nothing
            Me._QtdeHistorico_RgrShUau_W = Nothing
            Me._DiasExpiracao_RgrShUau_W = Nothing
            Me._InativarUsuario_RgrShUau_W = Nothing
            Me._MetodoLogin_RgrShUau_W = Nothing
            Me._DominioAD_RgrShUau_W = Nothing
            Me._LoginAutomatico_RgrShUau_W = Nothing

            ' Runs after the caches are cleared, so nothing in this clause still points at a
            ' flushed parameter once the reset returns.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column caches. Nothing means "not yet registered since creation or the last reset".
        ''' </summary>
        Private _Num_RgrShUau_W As WhereParameter = Nothing
        Private _TamanhoMinimo_RgrShUau_W As WhereParameter = Nothing
        Private _SenhaForte_RgrShUau_W As WhereParameter = Nothing
        Private _QtdeHistorico_RgrShUau_W As WhereParameter = Nothing
        Private _DiasExpiracao_RgrShUau_W As WhereParameter = Nothing
        Private _InativarUsuario_RgrShUau_W As WhereParameter = Nothing
        Private _MetodoLogin_RgrShUau_W As WhereParameter = Nothing
        Private _DominioAD_RgrShUau_W As WhereParameter = Nothing
        Private _LoginAutomatico_RgrShUau_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity passed to the constructor. Its Query receives every registration made through
        ''' this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created tear-off, shared by all nine cached properties.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Produces a fresh WhereParameter on every property read and registers it at once with the
        ''' entity's Query under QuerySource. Reading a tear-off property twice therefore adds two
        ''' conditions for the same column. The cached properties of WhereClause avoid this.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RgrShUau() As WhereParameter
                Get
                    ' For example, a read here builds a parameter for column "Num_RgrShUau", bound
                    ' to the result of Parameters.Num_RgrShUau (TinyInt @Num_RgrShUau), with the
                    ' Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RgrShUau, Parameters.Num_RgrShUau, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller receives the object, so the condition
                    ' is already in the query when the property returns.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TamanhoMinimo_RgrShUau() As WhereParameter
                Get
                    ' Same construction with the TamanhoMinimo column name and its TinyInt
                    ' parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TamanhoMinimo_RgrShUau, Parameters.TamanhoMinimo_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaForte_RgrShUau() As WhereParameter
                Get
                    ' Bit-typed column, otherwise identical to the key tear-off.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SenhaForte_RgrShUau, Parameters.SenhaForte_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHistorico_RgrShUau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeHistorico_RgrShUau, Parameters.QtdeHistorico_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasExpiracao_RgrShUau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasExpiracao_RgrShUau, Parameters.DiasExpiracao_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InativarUsuario_RgrShUau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InativarUsuario_RgrShUau, Parameters.InativarUsuario_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MetodoLogin_RgrShUau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MetodoLogin_RgrShUau, Parameters.MetodoLogin_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DominioAD_RgrShUau() As WhereParameter
                Get
                    ' The string column. Its parameter is VarChar with size 255, and the
                    ' comparison operand is Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DominioAD_RgrShUau, Parameters.DominioAD_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LoginAutomatico_RgrShUau() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.LoginAutomatico_RgrShUau, Parameters.LoginAutomatico_RgrShUau, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach _entity, which is private to WhereClause but reachable
            ''' from this nested class.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same shape as WhereClause but for aggregate parameters. Each one is cached per column on
    ''' first read and registered through AddAggregateParameter, which, unlike the where path,
    ''' receives no QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query gets the aggregates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once and reused, like the where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers one aggregate parameter for the key column and caches it. These
        ''' _W fields hold AggregateParameter, not WhereParameter, despite the shared suffix.
        ''' </summary>
        Public ReadOnly Property Num_RgrShUau() As AggregateParameter
            Get
                If Me._Num_RgrShUau_W Is Nothing Then
                    Me._Num_RgrShUau_W = TearOff.Num_RgrShUau
                End If
                Return Me._Num_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Same cache-on-first-read rule for the TamanhoMinimo column.
        ''' </summary>
        Public ReadOnly Property TamanhoMinimo_RgrShUau() As AggregateParameter
            Get
                If Me._TamanhoMinimo_RgrShUau_W Is Nothing Then
                    Me._TamanhoMinimo_RgrShUau_W = TearOff.TamanhoMinimo_RgrShUau
                End If
                Return Me._TamanhoMinimo_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property SenhaForte_RgrShUau() As AggregateParameter
            Get
                If Me._SenhaForte_RgrShUau_W Is Nothing Then
                    Me._SenhaForte_RgrShUau_W = TearOff.SenhaForte_RgrShUau
                End If
                Return Me._SenhaForte_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property QtdeHistorico_RgrShUau() As AggregateParameter
            Get
                If Me._QtdeHistorico_RgrShUau_W Is Nothing Then
                    Me._QtdeHistorico_RgrShUau_W = TearOff.QtdeHistorico_RgrShUau
                End If
                Return Me._QtdeHistorico_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property DiasExpiracao_RgrShUau() As AggregateParameter
            Get
                If Me._DiasExpiracao_RgrShUau_W Is Nothing Then
                    Me._DiasExpiracao_RgrShUau_W = TearOff.DiasExpiracao_RgrShUau
                End If
                Return Me._DiasExpiracao_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property InativarUsuario_RgrShUau() As AggregateParameter
            Get
                If Me._InativarUsuario_RgrShUau_W Is Nothing Then
                    Me._InativarUsuario_RgrShUau_W = TearOff.InativarUsuario_RgrShUau
                End If
                Return Me._InativarUsuario_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property MetodoLogin_RgrShUau() As AggregateParameter
            Get
                If Me._MetodoLogin_RgrShUau_W Is Nothing Then
                    Me._MetodoLogin_RgrShUau_W = TearOff.MetodoLogin_RgrShUau
                End If
                Return Me._MetodoLogin_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property DominioAD_RgrShUau() As AggregateParameter
            Get
                If Me._DominioAD_RgrShUau_W Is Nothing Then
                    Me._DominioAD_RgrShUau_W = TearOff.DominioAD_RgrShUau
                End If
                Return Me._DominioAD_RgrShUau_W
            End Get
        End Property

        Public ReadOnly Property LoginAutomatico_RgrShUau() As AggregateParameter
            Get
                If Me._LoginAutomatico_RgrShUau_W Is Nothing Then
                    Me._LoginAutomatico_RgrShUau_W = TearOff.LoginAutomatico_RgrShUau
                End If
                Return Me._LoginAutomatico_RgrShUau_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters before flushing the query's aggregate list. The
        ''' next read of any Aggregate column property then registers a new parameter instead of
        ''' returning the old object.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Num_RgrShUau_W = Nothing
            Me._TamanhoMinimo_RgrShUau_W = Nothing
            Me._SenhaForte_RgrShUau_W = Nothing
            Me._QtdeHistorico_RgrShUau_W = Nothing
            Me._DiasExpiracao_RgrShUau_W = Nothing
            Me._InativarUsuario_RgrShUau_W = Nothing
            Me._MetodoLogin_RgrShUau_W = Nothing
            Me._DominioAD_RgrShUau_W = Nothing
            Me._LoginAutomatico_RgrShUau_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Per-column aggregate caches. Nothing until first read or after AggregateClauseReset.
        ''' </summary>
        Private _Num_RgrShUau_W As AggregateParameter = Nothing
        Private _TamanhoMinimo_RgrShUau_W As AggregateParameter = Nothing
        Private _SenhaForte_RgrShUau_W As AggregateParameter = Nothing
        Private _QtdeHistorico_RgrShUau_W As AggregateParameter = Nothing
        Private _DiasExpiracao_RgrShUau_W As AggregateParameter = Nothing
        Private _InativarUsuario_RgrShUau_W As AggregateParameter = Nothing
        Private _MetodoLogin_RgrShUau_W As AggregateParameter = Nothing
        Private _DominioAD_RgrShUau_W As AggregateParameter = Nothing
        Private _LoginAutomatico_RgrShUau_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Creates and registers a new AggregateParameter on every read, so repeated reads add
        ''' repeated aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RgrShUau() As AggregateParameter
                Get
                    ' The local is named where, but it holds an aggregate parameter built from the
                    ' column name and that column's ADODB parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RgrShUau, Parameters.Num_RgrShUau)
                    ' Adds the aggregate to the entity's Query with no table name, in contrast to
                    ' AddWhereParemeter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TamanhoMinimo_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TamanhoMinimo_RgrShUau, Parameters.TamanhoMinimo_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaForte_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SenhaForte_RgrShUau, Parameters.SenhaForte_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHistorico_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeHistorico_RgrShUau, Parameters.QtdeHistorico_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasExpiracao_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasExpiracao_RgrShUau, Parameters.DiasExpiracao_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InativarUsuario_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InativarUsuario_RgrShUau, Parameters.InativarUsuario_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MetodoLogin_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MetodoLogin_RgrShUau, Parameters.MetodoLogin_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DominioAD_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DominioAD_RgrShUau, Parameters.DominioAD_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LoginAutomatico_RgrShUau() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LoginAutomatico_RgrShUau, Parameters.LoginAutomatico_RgrShUau)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the owning clause's entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    End Class
#End Region

    ''' <summary>
    ''' QuerySource must be set here, before any load, command or where registration reads it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "RegrasSenhaUAU"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with an unfiltered SELECT and returns whatever LoadFromSql
    ''' reports. No parameter dictionary is passed; it stays Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose key equals Num_RgrShUau. The SQL is assembled in three parts: the
    ''' parameter declaration text, a SELECT ending in "WHERE ", and the key predicate from
    ''' GetWherePrimaryKey appended in the LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_RgrShUau As System.Byte) As Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim wherePrimaryKey As System.String = ""

        ' The dictionary maps a new @Num_RgrShUau TinyInt parameter object to the requested byte
        ' and goes to LoadFromSql together with the SQL.
        parameters.Add(_RegrasSenhaUAU.Parameters.Num_RgrShUau, Num_RgrShUau)


        ' Declaration text generated from the parameter dictionary is placed ahead of the SELECT.
        Dim sql As System.String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty here, so this adds nothing after "WHERE ". The predicate
        ' is attached only once, at the call below.
        sql = sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' The base class supplies the key predicate text, assigned only after the SELECT string is
        ' built.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Creates the COM column-name wrapper on the first call, keeps it in apf, and returns the same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As _RegrasSenhaUAU.RegrasSenhaUAUColumnNames
        If Me.apf Is Nothing Then
            apf = New _RegrasSenhaUAU.RegrasSenhaUAUColumnNames
        End If
        Return Me.apf
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and kept by the entity. Cached where parameters therefore stay
    ''' registered across later reads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created on first access and kept, with the same caching lifetime as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region "Columns"
    ''' <summary>
    ''' Typed accessor for the current row. GetField receives the Field slot from fields plus the
    ''' literal column name, and GetByte or SetByte read or write that column. There is no null
    ''' check here; the s_ property is the null-aware path.
    ''' </summary>
    Public Overridable Property Num_RgrShUau() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Num_RgrShUau, "Num_RgrShUau"))

        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Num_RgrShUau, "Num_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column whose parameter is TinyInt, so stored values run from 0 to 255.
    ''' </summary>
    Public Overridable Property TamanhoMinimo_RgrShUau() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TamanhoMinimo_RgrShUau, "TamanhoMinimo_RgrShUau"))

        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TamanhoMinimo_RgrShUau, "TamanhoMinimo_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column read and written through GetBoolean and SetBoolean. It binds as a Bit
    ''' parameter.
    ''' </summary>
    Public Overridable Property SenhaForte_RgrShUau() As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.SenhaForte_RgrShUau, "SenhaForte_RgrShUau"))

        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.SenhaForte_RgrShUau, "SenhaForte_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column. AddNew and GetInfoData copy it only when it is not null.
    ''' </summary>
    Public Overridable Property QtdeHistorico_RgrShUau() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.QtdeHistorico_RgrShUau, "QtdeHistorico_RgrShUau"))

        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.QtdeHistorico_RgrShUau, "QtdeHistorico_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column whose TinyInt parameter limits it to 0 to 255, like the other numeric columns.
    ''' </summary>
    Public Overridable Property DiasExpiracao_RgrShUau() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.DiasExpiracao_RgrShUau, "DiasExpiracao_RgrShUau"))

        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.DiasExpiracao_RgrShUau, "DiasExpiracao_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column. Its null state is preserved by AddNew and GetInfoData through separate null
    ''' checks.
    ''' </summary>
    Public Overridable Property InativarUsuario_RgrShUau() As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.InativarUsuario_RgrShUau, "InativarUsuario_RgrShUau"))

        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.InativarUsuario_RgrShUau, "InativarUsuario_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column that AddNew and GetInfoData copy without a null check, the same treatment the
    ''' key gets.
    ''' </summary>
    Public Overridable Property MetodoLogin_RgrShUau() As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.MetodoLogin_RgrShUau, "MetodoLogin_RgrShUau"))

        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.MetodoLogin_RgrShUau, "MetodoLogin_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column. The matching parameter is VarChar with size 255.
    ''' </summary>
    Public Overridable Property DominioAD_RgrShUau() As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.DominioAD_RgrShUau, "DominioAD_RgrShUau"))

        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.DominioAD_RgrShUau, "DominioAD_RgrShUau"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column backed by a Bit parameter.
    ''' </summary>
    Public Overridable Property LoginAutomatico_RgrShUau() As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.LoginAutomatico_RgrShUau, "LoginAutomatico_RgrShUau"))

        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.LoginAutomatico_RgrShUau, "LoginAutomatico_RgrShUau"), value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of the key column. A null column reads as String.Empty, and assigning
    ''' String.Empty stores null. Reading a null key gives "", and writing that "" back leaves it
    ''' null, so the round trip is stable.
    ''' </summary>
    Public Overridable Property s_Num_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("Num_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Num_RgrShUau, "Num_RgrShUau"))
            End If
        End Get
        Set
            ' Only the exact empty string means null. Any other text, spaces included, goes
            ' through SetByteAsString and then the typed setter.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_RgrShUau")
            Else
                ' Assigning through Me.Num_RgrShUau routes the converted value through the
                ' Overridable typed property, so a subclass override of that setter also applies
                ' here.
                Me.Num_RgrShUau = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-as-empty mapping for the TamanhoMinimo column.
    ''' </summary>
    Public Overridable Property s_TamanhoMinimo_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("TamanhoMinimo_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TamanhoMinimo_RgrShUau, "TamanhoMinimo_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("TamanhoMinimo_RgrShUau")
            Else
                Me.TamanhoMinimo_RgrShUau = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column shown as text through GetBooleanAsString, with empty text standing for null.
    ''' </summary>
    Public Overridable Property s_SenhaForte_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("SenhaForte_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.SenhaForte_RgrShUau, "SenhaForte_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("SenhaForte_RgrShUau")
            Else
                ' Non-empty text is converted by SetBooleanAsString before the typed Boolean
                ' setter stores it.
                Me.SenhaForte_RgrShUau = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null mapping over a Byte column.
    ''' </summary>
    Public Overridable Property s_QtdeHistorico_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("QtdeHistorico_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.QtdeHistorico_RgrShUau, "QtdeHistorico_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("QtdeHistorico_RgrShUau")
            Else
                Me.QtdeHistorico_RgrShUau = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same mapping. A null column and one that reads as "" cannot be told apart through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_DiasExpiracao_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("DiasExpiracao_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.DiasExpiracao_RgrShUau, "DiasExpiracao_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DiasExpiracao_RgrShUau")
            Else
                Me.DiasExpiracao_RgrShUau = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean shown as text, with null mapped to "".
    ''' </summary>
    Public Overridable Property s_InativarUsuario_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("InativarUsuario_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.InativarUsuario_RgrShUau, "InativarUsuario_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("InativarUsuario_RgrShUau")
            Else
                Me.InativarUsuario_RgrShUau = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text stores null here, even though AddNew and GetInfoData copy this column without
    ''' checking for null.
    ''' </summary>
    Public Overridable Property s_MetodoLogin_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("MetodoLogin_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.MetodoLogin_RgrShUau, "MetodoLogin_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("MetodoLogin_RgrShUau")
            Else
                Me.MetodoLogin_RgrShUau = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text maps to null in both directions, so an empty domain string cannot be stored
    ''' through this property; it becomes null.
    ''' </summary>
    Public Overridable Property s_DominioAD_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("DominioAD_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.DominioAD_RgrShUau, "DominioAD_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DominioAD_RgrShUau")
            Else
                Me.DominioAD_RgrShUau = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean shown as text, with empty text meaning null, like the other Bit columns.
    ''' </summary>
    Public Overridable Property s_LoginAutomatico_RgrShUau() As System.String
        Get
            If Me.IsColumnNull("LoginAutomatico_RgrShUau") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.LoginAutomatico_RgrShUau, "LoginAutomatico_RgrShUau"))
            End If
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("LoginAutomatico_RgrShUau")
            Else
                Me.LoginAutomatico_RgrShUau = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Backing field for Where. Nothing until first access.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Backing field for Aggregate. Nothing until first access.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds the INSERT from the parameters CreateParameters appends. Each name loses its @ and is
    ''' bracketed into the column list, and each adds one ? placeholder, so columns and values match
    ''' by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim names As New System.Text.StringBuilder()
        Dim param As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters must be appended before the loop, because the column list and placeholders
        ' come from them. An empty collection would make Length - 1 equal -1, which the nine
        ' appends in CreateParameters rule out.
        Me.CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters
            names.Append("[")
            ' Removes the @ so the parameter name doubles as the column name. For example,
            ' "@DominioAD_RgrShUau" becomes "DominioAD_RgrShUau".
            names.Append(p.Name.Replace("@", ""))
            names.Append("],")
            param.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With nine parameters the text reads
        ' INSERT INTO [RegrasSenhaUAU] ([Num_RgrShUau],...,[LoginAutomatico_RgrShUau]) VALUES
        ' (?,?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), param.ToString(0, param.Length - 1))


        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nine parameters, in the same order as INSERT. The SQL text comes from
    ''' GetSQLUpdate in the base class, built from this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameter. It then prefixes the declaration text for that parameter to a
    ''' DELETE restricted by the base-class key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim names As New System.Text.StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_RgrShUau)
        ' Declaration text is generated from the command's parameters and becomes the start of
        ' CommandText. The DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' Sets the column order shared by INSERT and UPDATE. The positional ? placeholders depend on
    ''' this order, so a new column needs its Parameters entry appended here as well.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Num_RgrShUau)
        cmd.Parameters.Append(Parameters.TamanhoMinimo_RgrShUau)
        cmd.Parameters.Append(Parameters.SenhaForte_RgrShUau)
        cmd.Parameters.Append(Parameters.QtdeHistorico_RgrShUau)
        cmd.Parameters.Append(Parameters.DiasExpiracao_RgrShUau)
        cmd.Parameters.Append(Parameters.InativarUsuario_RgrShUau)
        cmd.Parameters.Append(Parameters.MetodoLogin_RgrShUau)
        cmd.Parameters.Append(Parameters.DominioAD_RgrShUau)
        cmd.Parameters.Append(Parameters.LoginAutomatico_RgrShUau)

    End Sub

    ''' <summary>
    ''' The key is the single byte column Num_RgrShUau. LoadByPrimaryKey, both Delete overloads and
    ''' the search in AddNew all work from this one value.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_RgrShUau"}
    End Function
    ''' <summary>
    ''' Positions the cursor on a zero-based row index by rewinding and stepping forward. An
    ''' Index of zero or below stays on the first row. An Index at or past RowCount steps
    ''' RowCount - 1 times, which leaves the cursor on the last row. For example, with 5 rows,
    ''' Item(2) calls MoveNext twice and lands on the third row, and Item(7) calls it four times
    ''' and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With zero rows, an Index of 0 already passes this test. Rewind runs, and the loop from 0
        ' to -2 makes no steps.
        If Index >= MyBase.RowCount Then

            MyBase.Rewind()
            ' One MoveNext per row, starting from the first, so the cursor ends on the
            ' last row.
            For i As Integer = 0 To MyBase.RowCount - 2

                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then

            MyBase.Rewind()
        Else

            MyBase.Rewind()
            For i As Integer = 0 To Index - 1 Step 1
                MyBase.MoveNext()
            Next
        End If

    End Sub
#Region "Join To Other Tables"
    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins once. Later reads return the same
    ''' proxy, so joins added through it stay attached to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    ''' <summary>
    ''' Alias-keyed view over the join list. It wraps each found JoinParameter in a JoinClause for
    ''' column-level access.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check the result before using it.
        ''' </summary>
        Default Public ReadOnly Overloads Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup, so its cached _J fields do not
                    ' carry over between two lookups of the same alias. The tear-off still finds
                    ' earlier conditions in the JoinParameter's dictionary, so none are
                    ' duplicated.
                    Return New JoinClause(MyBase.Item(JoinedAlias))

                End If

                Return Nothing
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-level access to one join. The conditions live in the wrapped JoinParameter's
    ''' JoinConditions dictionary, keyed by column text; this class only caches references to them.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause around the same JoinParameter that the clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the column name to the JoinParameter as an extra result column from the joined
        ''' table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the JoinParameter, which clears the result columns added through
        ''' AddResultColumn.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Returns the join condition on Num_RgrShUau. A cached reference is used when present;
        ''' otherwise the tear-off finds or creates the condition.
        ''' </summary>
        Public ReadOnly Property Num_RgrShUau() As JoinCondition
            Get
                If Me._Num_RgrShUau_J Is Nothing Then
                    Me._Num_RgrShUau_J = TearOff.Num_RgrShUau
                End If
                Return Me._Num_RgrShUau_J
            End Get
        End Property

        ''' <summary>
        ''' Same find-or-create and cache path for TamanhoMinimo.
        ''' </summary>
        Public ReadOnly Property TamanhoMinimo_RgrShUau() As JoinCondition
            Get
                If Me._TamanhoMinimo_RgrShUau_J Is Nothing Then
                    Me._TamanhoMinimo_RgrShUau_J = TearOff.TamanhoMinimo_RgrShUau
                End If
                Return Me._TamanhoMinimo_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property SenhaForte_RgrShUau() As JoinCondition
            Get
                If Me._SenhaForte_RgrShUau_J Is Nothing Then
                    Me._SenhaForte_RgrShUau_J = TearOff.SenhaForte_RgrShUau
                End If
                Return Me._SenhaForte_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property QtdeHistorico_RgrShUau() As JoinCondition
            Get
                If Me._QtdeHistorico_RgrShUau_J Is Nothing Then
                    Me._QtdeHistorico_RgrShUau_J = TearOff.QtdeHistorico_RgrShUau
                End If
                Return Me._QtdeHistorico_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property DiasExpiracao_RgrShUau() As JoinCondition
            Get
                If Me._DiasExpiracao_RgrShUau_J Is Nothing Then
                    Me._DiasExpiracao_RgrShUau_J = TearOff.DiasExpiracao_RgrShUau
                End If
                Return Me._DiasExpiracao_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property InativarUsuario_RgrShUau() As JoinCondition
            Get
                If Me._InativarUsuario_RgrShUau_J Is Nothing Then
                    Me._InativarUsuario_RgrShUau_J = TearOff.InativarUsuario_RgrShUau
                End If
                Return Me._InativarUsuario_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property MetodoLogin_RgrShUau() As JoinCondition
            Get
                If Me._MetodoLogin_RgrShUau_J Is Nothing Then
                    Me._MetodoLogin_RgrShUau_J = TearOff.MetodoLogin_RgrShUau
                End If
                Return Me._MetodoLogin_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property DominioAD_RgrShUau() As JoinCondition
            Get
                If Me._DominioAD_RgrShUau_J Is Nothing Then
                    Me._DominioAD_RgrShUau_J = TearOff.DominioAD_RgrShUau
                End If
                Return Me._DominioAD_RgrShUau_J
            End Get
        End Property

        Public ReadOnly Property LoginAutomatico_RgrShUau() As JoinCondition
            Get
                If Me._LoginAutomatico_RgrShUau_J Is Nothing Then
                    Me._LoginAutomatico_RgrShUau_J = TearOff.LoginAutomatico_RgrShUau
                End If
                Return Me._LoginAutomatico_RgrShUau_J
            End Get
        End Property

        ''' <summary>
        ''' Removes every join condition from the shared JoinParameter. The cached _J fields of
        ''' this clause are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_RgrShUau_J = Nothing
            Me._TamanhoMinimo_RgrShUau_J = Nothing
            Me._SenhaForte_RgrShUau_J = Nothing
            Me._QtdeHistorico_RgrShUau_J = Nothing
            Me._DiasExpiracao_RgrShUau_J = Nothing
            Me._InativarUsuario_RgrShUau_J = Nothing
            Me._MetodoLogin_RgrShUau_J = Nothing
            Me._DominioAD_RgrShUau_J = Nothing
            Me._LoginAutomatico_RgrShUau_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jcond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' The bare form is not bracketed, so it matches the keys the tear-off uses, which
                ' are the plain ColumnNames constants.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' If the key already exists, the stored condition is returned unchanged, so an Operand
            ' passed on a second call for the same column has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                jcond = Me._joinparameter.JoinConditions.Item(ColumnName)
            Else
                ' New conditions get an empty string and Nothing in the last argument, where the
                ' tear-off passes the table name "RegrasSenhaUAU".
                jcond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jcond)
            End If

            Return jcond
        End Function

        ''' <summary>
        ''' Per-column references to conditions stored in the JoinParameter. ClearJoinConditions
        ''' resets them.
        ''' </summary>
        Private _Num_RgrShUau_J As JoinCondition = Nothing
        Private _TamanhoMinimo_RgrShUau_J As JoinCondition = Nothing
        Private _SenhaForte_RgrShUau_J As JoinCondition = Nothing
        Private _QtdeHistorico_RgrShUau_J As JoinCondition = Nothing
        Private _DiasExpiracao_RgrShUau_J As JoinCondition = Nothing
        Private _InativarUsuario_RgrShUau_J As JoinCondition = Nothing
        Private _MetodoLogin_RgrShUau_J As JoinCondition = Nothing
        Private _DominioAD_RgrShUau_J As JoinCondition = Nothing
        Private _LoginAutomatico_RgrShUau_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join. It owns the JoinConditions dictionary that every path in this clause
        ''' reads and writes.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Find-or-create per column. Each property looks the column name up in the JoinParameter's
        ''' conditions and creates and adds a new Equal condition only when none exists, so repeated
        ''' reads return one condition.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Looks up by the bare constant, so a condition added through AddJoinCondition
                    ' with an alias-qualified name is not found here.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Num_RgrShUau)
                    Else
                        ' Created conditions carry the table name "RegrasSenhaUAU" as their last
                        ' argument and start with the Equal operand.
                        where = New JoinCondition(ColumnNames.Num_RgrShUau, Parameters.Num_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TamanhoMinimo_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TamanhoMinimo_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TamanhoMinimo_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.TamanhoMinimo_RgrShUau, Parameters.TamanhoMinimo_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property SenhaForte_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SenhaForte_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.SenhaForte_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.SenhaForte_RgrShUau, Parameters.SenhaForte_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeHistorico_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeHistorico_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.QtdeHistorico_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.QtdeHistorico_RgrShUau, Parameters.QtdeHistorico_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasExpiracao_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DiasExpiracao_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DiasExpiracao_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.DiasExpiracao_RgrShUau, Parameters.DiasExpiracao_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property InativarUsuario_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InativarUsuario_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.InativarUsuario_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.InativarUsuario_RgrShUau, Parameters.InativarUsuario_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property MetodoLogin_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MetodoLogin_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.MetodoLogin_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.MetodoLogin_RgrShUau, Parameters.MetodoLogin_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DominioAD_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DominioAD_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DominioAD_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.DominioAD_RgrShUau, Parameters.DominioAD_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property LoginAutomatico_RgrShUau() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.LoginAutomatico_RgrShUau) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.LoginAutomatico_RgrShUau)
                    Else
                        where = New JoinCondition(ColumnNames.LoginAutomatico_RgrShUau, Parameters.LoginAutomatico_RgrShUau, "", WhereParameter.Operand.Equal, False, Nothing, "RegrasSenhaUAU")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose dictionary these properties search and extend.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Backing field for Joins. Nothing until first access, which also registers it with the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
#End Region

#Region "ValidaDados"
    ''' <summary>
    ''' Insert, Alter and AddNew(info) call this before touching data. It forwards to
    ''' ValidaDadosNotNull and rethrows whatever that raises, keeping the original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
        Try

            Me.ValidaDadosNotNull(objRegrasSenhaUAUInfo)

        Catch exc As System.Exception


            Throw 'Repassar o erro
        End Try

    End Sub
#End Region

#Region "ValidaDados da exclusão"
    Private Sub ValidaDELETE(ByVal Num_RgrShUau As System.Byte)
    End Sub
#End Region

#Region "ValidaDadosNotNull"
    Private Sub ValidaDadosNotNull(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch exc As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Add New"
    ''' <summary>
    ''' Fills the current row from an info object. When rows are loaded, it first searches by the
    ''' info's key: a hit leaves the cursor on that row, which is then overwritten in place, and a
    ''' miss appends a new row. With key 3 already loaded, row 3 gets the new values rather than a
    ''' duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
        Try
            'Valida Dados
            Me.ValidaDados(objRegrasSenhaUAUInfo)

            ' RowCount is an Integer used as a condition, so any nonzero count counts as true.
            ' With no rows, a new row is appended without searching.
            If MyBase.RowCount Then
                MyBase.FindByPrimaryKey(objRegrasSenhaUAUInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key is copied without a null check. The columns below, except
            ' MetodoLogin_RgrShUau, copy a null as a null through SetColumnNull.
            Me.Num_RgrShUau = objRegrasSenhaUAUInfo.Num_RgrShUau

            ' The null test and the SetColumnNull call both take the column name from the info
            ' object's ColumnNames helper, not from this class's constants.
            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().TamanhoMinimo_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().TamanhoMinimo_RgrShUau)
            Else
                Me.TamanhoMinimo_RgrShUau = objRegrasSenhaUAUInfo.TamanhoMinimo_RgrShUau
            End If

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().SenhaForte_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().SenhaForte_RgrShUau)
            Else
                Me.SenhaForte_RgrShUau = objRegrasSenhaUAUInfo.SenhaForte_RgrShUau
            End If

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().QtdeHistorico_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().QtdeHistorico_RgrShUau)
            Else
                Me.QtdeHistorico_RgrShUau = objRegrasSenhaUAUInfo.QtdeHistorico_RgrShUau
            End If

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().DiasExpiracao_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().DiasExpiracao_RgrShUau)
            Else
                Me.DiasExpiracao_RgrShUau = objRegrasSenhaUAUInfo.DiasExpiracao_RgrShUau
            End If

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().InativarUsuario_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().InativarUsuario_RgrShUau)
            Else
                Me.InativarUsuario_RgrShUau = objRegrasSenhaUAUInfo.InativarUsuario_RgrShUau
            End If

            ' Copied unconditionally, like the key, so a null here reaches the typed setter as
            ' whatever value the info property returns.
            Me.MetodoLogin_RgrShUau = objRegrasSenhaUAUInfo.MetodoLogin_RgrShUau

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().DominioAD_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().DominioAD_RgrShUau)
            Else
                Me.DominioAD_RgrShUau = objRegrasSenhaUAUInfo.DominioAD_RgrShUau
            End If

            If objRegrasSenhaUAUInfo.IsColumnNull(objRegrasSenhaUAUInfo.ColumnNames().LoginAutomatico_RgrShUau) Then
                MyBase.SetColumnNull(objRegrasSenhaUAUInfo.ColumnNames().LoginAutomatico_RgrShUau)
            Else
                Me.LoginAutomatico_RgrShUau = objRegrasSenhaUAUInfo.LoginAutomatico_RgrShUau
            End If


        Catch exc As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validates, then hands the info object to the base Insert. Any failure propagates unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
        Try
            Me.ValidaDados(objRegrasSenhaUAUInfo)

            MyBase.Insert(objRegrasSenhaUAUInfo)

        Catch exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Validates, then hands the info object to the base Alter. Exceptions are rethrown as they
    ''' are.
    ''' </summary>
    Public Sub Alter(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)
        Try
            'Valida Dados
            Me.ValidaDados(objRegrasSenhaUAUInfo)

            MyBase.Alter(objRegrasSenhaUAUInfo)
        Catch exc As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an info object that carries only the key and reuses the info overload, so both delete
    ''' paths share one sequence.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RgrShUau As System.Byte)
        Try
            'Valida dados
            Me.ValidaDELETE(Num_RgrShUau)

            Dim objRegrasSenhaUAUInfo As New RegrasSenhaUAUInfo
            objRegrasSenhaUAUInfo.Num_RgrShUau = Num_RgrShUau
            Me.Delete(objRegrasSenhaUAUInfo)
        Catch exc As System.Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the record through the base class. Then, when rows are loaded, it removes the same
    ''' key from the in-memory rowset too. The cursor position and filter are saved before that
    ''' search and restored afterwards.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRegrasSenhaUAUInfo As RegrasSenhaUAUInfo)

        Dim _produto As New RegrasSenhaUAU()
        Try
            'Valida dados
            Me.ValidaDELETE(objRegrasSenhaUAUInfo.Num_RgrShUau)

            'Deleta o Registro
            MyBase.Delete(objRegrasSenhaUAUInfo)
            'Recarrega Dados caso haja registros
            If MyBase.RowCount Then

                'Localiza o registro e deleta.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh key-only info object is used for the search, so only Num_RgrShUau drives
                ' FindByPrimaryKey.
                Dim key As New RegrasSenhaUAUInfo
                key.Num_RgrShUau = objRegrasSenhaUAUInfo.Num_RgrShUau
                MyBase.FindByPrimaryKey(key)
                ' EOF after the search means no loaded row had that key, and nothing is removed
                ' locally.
                If Not Me.DefaultView.EOF Then

                    ' Removes only the row under the cursor, which the search has just positioned.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)

                    ' AcceptChanges with adAffectCurrent limits the accept to that one row.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)


                End If

                ' Runs whether or not the key was found, undoing the cursor move made by
                ' FindByPrimaryKey.
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch exc As System.Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Pega informações dos Dados da Classe"
    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, where EOF or BOF is
    ''' true, an empty info object is returned.
    ''' </summary>
    Public Function GetInfoData() As RegrasSenhaUAUInfo
        Dim objRegrasSenhaUAUInfo As New RegrasSenhaUAUInfo()
        ' Only both flags being False counts as having a current row. Either flag set skips
        ' the copy.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' The key is copied without a null test, like MetodoLogin_RgrShUau below. The other
            ' columns are copied only when not null and otherwise stay as the new info object had
            ' them.
            objRegrasSenhaUAUInfo.Num_RgrShUau = Me.Num_RgrShUau

            If Not MyBase.IsColumnNull("TamanhoMinimo_RgrShUau") Then
                objRegrasSenhaUAUInfo.TamanhoMinimo_RgrShUau = Me.TamanhoMinimo_RgrShUau
            End If

            If Not MyBase.IsColumnNull("SenhaForte_RgrShUau") Then
                objRegrasSenhaUAUInfo.SenhaForte_RgrShUau = Me.SenhaForte_RgrShUau
            End If

            If Not MyBase.IsColumnNull("QtdeHistorico_RgrShUau") Then
                objRegrasSenhaUAUInfo.QtdeHistorico_RgrShUau = Me.QtdeHistorico_RgrShUau
            End If

            If Not MyBase.IsColumnNull("DiasExpiracao_RgrShUau") Then
                objRegrasSenhaUAUInfo.DiasExpiracao_RgrShUau = Me.DiasExpiracao_RgrShUau
            End If

            If Not MyBase.IsColumnNull("InativarUsuario_RgrShUau") Then
                objRegrasSenhaUAUInfo.InativarUsuario_RgrShUau = Me.InativarUsuario_RgrShUau
            End If

            objRegrasSenhaUAUInfo.MetodoLogin_RgrShUau = Me.MetodoLogin_RgrShUau

            If Not MyBase.IsColumnNull("DominioAD_RgrShUau") Then
                objRegrasSenhaUAUInfo.DominioAD_RgrShUau = Me.DominioAD_RgrShUau
            End If

            If Not MyBase.IsColumnNull("LoginAutomatico_RgrShUau") Then
                objRegrasSenhaUAUInfo.LoginAutomatico_RgrShUau = Me.LoginAutomatico_RgrShUau
            End If


        End If
        Return objRegrasSenhaUAUInfo
    End Function
#End Region

    ''' <summary>
    ''' Factory for the ADODB parameters. Each shared property calls CriaADODBAParameter on every
    ''' read, so this class caches nothing. The names carry the @ prefix that GetInsertCommand and
    ''' AddJoinCondition strip to recover the column names.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_RgrShUau() As Parameter
            Get
                ' TinyInt with size 0. The byte range 0 to 255 bounds the key.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RgrShUau", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TamanhoMinimo_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TamanhoMinimo_RgrShUau", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SenhaForte_RgrShUau() As Parameter
            Get
                ' Bit parameter with size 0, used for the Boolean columns.
                Return UAUADODBUtil.CriaADODBAParameter("@SenhaForte_RgrShUau", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeHistorico_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeHistorico_RgrShUau", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DiasExpiracao_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DiasExpiracao_RgrShUau", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InativarUsuario_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InativarUsuario_RgrShUau", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MetodoLogin_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MetodoLogin_RgrShUau", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DominioAD_RgrShUau() As Parameter
            Get
                ' The one parameter with a size: VarChar of length 255.
                Return UAUADODBUtil.CriaADODBAParameter("@DominioAD_RgrShUau", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property LoginAutomatico_RgrShUau() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@LoginAutomatico_RgrShUau", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Every typed and string property passes these slots to
    ''' GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Cache for ColumnNamesCOM. Nothing until the first call.
    ''' </summary>
    Private apf As RegrasSenhaUAUColumnNames

    ''' <summary>
    ''' Plain holder of nine Field references, one per column, with no logic of its own.
    ''' </summary>
    Private Class MyFields
        Public Property Num_RgrShUau() As Field
            Get
                return _Num_RgrShUau
            End Get
            Set(ByVal value As Field)
                _Num_RgrShUau = value
            End Set
        End Property

        Public Property TamanhoMinimo_RgrShUau() As Field
            Get
                return _TamanhoMinimo_RgrShUau
            End Get
            Set(ByVal value As Field)
                _TamanhoMinimo_RgrShUau = value
            End Set
        End Property

        Public Property SenhaForte_RgrShUau() As Field
            Get
                return _SenhaForte_RgrShUau
            End Get
            Set(ByVal value As Field)
                _SenhaForte_RgrShUau = value
            End Set
        End Property

        Public Property QtdeHistorico_RgrShUau() As Field
            Get
                return _QtdeHistorico_RgrShUau
            End Get
            Set(ByVal value As Field)
                _QtdeHistorico_RgrShUau = value
            End Set
        End Property

        Public Property DiasExpiracao_RgrShUau() As Field
            Get
                return _DiasExpiracao_RgrShUau
            End Get
            Set(ByVal value As Field)
                _DiasExpiracao_RgrShUau = value
            End Set
        End Property

        Public Property InativarUsuario_RgrShUau() As Field
            Get
                return _InativarUsuario_RgrShUau
            End Get
            Set(ByVal value As Field)
                _InativarUsuario_RgrShUau = value
            End Set
        End Property

        Public Property MetodoLogin_RgrShUau() As Field
            Get
                return _MetodoLogin_RgrShUau
            End Get
            Set(ByVal value As Field)
                _MetodoLogin_RgrShUau = value
            End Set
        End Property

        Public Property DominioAD_RgrShUau() As Field
            Get
                return _DominioAD_RgrShUau
            End Get
            Set(ByVal value As Field)
                _DominioAD_RgrShUau = value
            End Set
        End Property

        Public Property LoginAutomatico_RgrShUau() As Field
            Get
                return _LoginAutomatico_RgrShUau
            End Get
            Set(ByVal value As Field)
                _LoginAutomatico_RgrShUau = value
            End Set
        End Property


        Private _Num_RgrShUau As Field
        Private _TamanhoMinimo_RgrShUau As Field
        Private _SenhaForte_RgrShUau As Field
        Private _QtdeHistorico_RgrShUau As Field
        Private _DiasExpiracao_RgrShUau As Field
        Private _InativarUsuario_RgrShUau As Field
        Private _MetodoLogin_RgrShUau As Field
        Private _DominioAD_RgrShUau As Field
        Private _LoginAutomatico_RgrShUau As Field
    End Class
End Class
