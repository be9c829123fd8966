' Maps the RecebePgtoCartao table onto a SqlClientEntity. Typed and string-form properties read
' and write the current row's columns, LoadAll and LoadByPrimaryKey fill the entity, and the
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand overrides build the ADO commands for the
' base class. Queries are shaped through three lazily created helpers, Where, Aggregate and Joins.
' Their per-column properties register WhereParameter, AggregateParameter or JoinCondition
' objects, keeping one per column until the matching reset. Every command and clause takes its
' parameters from the shared Parameters class. AddNew, Insert and Alter validate an info object
' first, and AddNew and Delete keep the loaded rows in step by locating rows with
' FindByPrimaryKey.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
'''  Encapsulates the 'RecebePgtoCartao' table
''' </summary>
Public MustInherit Class _RecebePgtoCartao
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets QuerySource and nothing else. That table name feeds every SQL string built here:
    ''' LoadAll, LoadByPrimaryKey, the insert and delete texts. The where tear-offs also pass it
    ''' with each parameter they register.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "RecebePgtoCartao"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the entity's Query. Reading a column property here registers a
    ''' WhereParameter at most once per column until WhereClauseReset. Reading the same column
    ''' through TearOff registers a new one on every read, which is the route for putting a second
    ''' condition on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Only keeps the entity so the tear-off can reach its Query and QuerySource; constructing
        ''' the clause registers nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused. All tear-off reads of this clause therefore go
        ''' through one TearOffWhereParameter, bound back to this clause.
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
        ''' Every getter here is a factory with a side effect, unlike the cached properties of
        ''' WhereClause. Each read builds a WhereParameter from the column constant, a fresh
        ''' Parameters entry and Operand.Equal, and adds it to the query. Reading NSU_rpc three
        ''' times leaves three NSU_rpc conditions registered.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holds the owning clause so the getters can reach its private _entity field, which a
            ''' nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReceb_rpc() As WhereParameter
                Get
                    ' Operand.Equal is fixed at creation. QuerySource is passed with the parameter
                    ' so the condition is registered against the RecebePgtoCartao table name, not
                    ' just the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReceb_rpc, Parameters.NumReceb_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_rpc() As WhereParameter
                Get
                    ' Tipo_rpc is one of the four key columns, and its parameter allows only one
                    ' character (Parameters.Tipo_rpc is VarChar with length 1).
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_rpc, Parameters.Tipo_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCont_rpc() As WhereParameter
                Get
                    ' NumCont_rpc is a key column typed SmallInt in Parameters, matching the Int16
                    ' property.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCont_rpc, Parameters.NumCont_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rpc() As WhereParameter
                Get
                    ' Empresa_rpc is the last of the four key columns registered through this
                    ' tear-off, also SmallInt.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rpc, Parameters.Empresa_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_rpc, Parameters.Conta_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rpc, Parameters.Banco_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTerminal_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTerminal_rpc, Parameters.NumTerminal_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NSU_rpc() As WhereParameter
                Get
                    ' NSU_rpc is one of the four string members that ValidaDadosNotNull requires
                    ' to be set before AddNew, Insert or Alter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NSU_rpc, Parameters.NSU_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReferencia_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReferencia_rpc, Parameters.NumReferencia_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAutorizacao_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAutorizacao_rpc, Parameters.CodAutorizacao_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTaxaCartao_rpc() As WhereParameter
                Get
                    ' This is the only column whose parameter is created with the ADO DataTypeEnum
                    ' (adDouble) instead of a SqlDbType value, so a filter on it carries that
                    ' type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTaxaCartao_rpc, Parameters.ValorTaxaCartao_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Modalidade_rpc, Parameters.Modalidade_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalParcelas_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TotalParcelas_rpc, Parameters.TotalParcelas_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumResumoVenda_rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumResumoVenda_rpc, Parameters.NumResumoVenda_rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_Rpc() As WhereParameter
                Get
                    ' EntSai_Rpc and NumEs_Rpc are spelled with a capital R, unlike the other
                    ' columns. The ColumnNames constant and the Parameters name must keep that
                    ' spelling.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSai_Rpc, Parameters.EntSai_Rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_Rpc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_Rpc, Parameters.NumEs_Rpc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and dereferenced by every getter without a null check. A
            ''' TearOffWhereParameter therefore needs a non-null clause, as WhereClause.TearOff
            ''' supplies.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read goes through TearOff and stores the registered parameter in
        ''' _NumReceb_rpc_W. Later reads return that same object without touching the query, so
        ''' repeated Where.NumReceb_rpc access yields one condition, not several.
        ''' </summary>
        Public ReadOnly Property NumReceb_rpc() As WhereParameter
            Get
                If _NumReceb_rpc_W Is Nothing Then
                    _NumReceb_rpc_W = TearOff.NumReceb_rpc
                End If
                Return _NumReceb_rpc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumReceb_rpc. Every column property of this clause follows it, each with
        ''' its own _W slot.
        ''' </summary>
        Public ReadOnly Property Tipo_rpc() As WhereParameter
            Get
                If _Tipo_rpc_W Is Nothing Then
                    _Tipo_rpc_W = TearOff.Tipo_rpc
                End If
                Return _Tipo_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumCont_rpc() As WhereParameter
            Get
                If _NumCont_rpc_W Is Nothing Then
                    _NumCont_rpc_W = TearOff.NumCont_rpc
                End If
                Return _NumCont_rpc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rpc() As WhereParameter
            Get
                If _Empresa_rpc_W Is Nothing Then
                    _Empresa_rpc_W = TearOff.Empresa_rpc
                End If
                Return _Empresa_rpc_W
            End Get
        End Property

        Public ReadOnly Property Conta_rpc() As WhereParameter
            Get
                If _Conta_rpc_W Is Nothing Then
                    _Conta_rpc_W = TearOff.Conta_rpc
                End If
                Return _Conta_rpc_W
            End Get
        End Property

        Public ReadOnly Property Banco_rpc() As WhereParameter
            Get
                If _Banco_rpc_W Is Nothing Then
                    _Banco_rpc_W = TearOff.Banco_rpc
                End If
                Return _Banco_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumTerminal_rpc() As WhereParameter
            Get
                If _NumTerminal_rpc_W Is Nothing Then
                    _NumTerminal_rpc_W = TearOff.NumTerminal_rpc
                End If
                Return _NumTerminal_rpc_W
            End Get
        End Property

        Public ReadOnly Property NSU_rpc() As WhereParameter
            Get
                If _NSU_rpc_W Is Nothing Then
                    _NSU_rpc_W = TearOff.NSU_rpc
                End If
                Return _NSU_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumReferencia_rpc() As WhereParameter
            Get
                If _NumReferencia_rpc_W Is Nothing Then
                    _NumReferencia_rpc_W = TearOff.NumReferencia_rpc
                End If
                Return _NumReferencia_rpc_W
            End Get
        End Property

        Public ReadOnly Property CodAutorizacao_rpc() As WhereParameter
            Get
                If _CodAutorizacao_rpc_W Is Nothing Then
                    _CodAutorizacao_rpc_W = TearOff.CodAutorizacao_rpc
                End If
                Return _CodAutorizacao_rpc_W
            End Get
        End Property

        Public ReadOnly Property ValorTaxaCartao_rpc() As WhereParameter
            Get
                If _ValorTaxaCartao_rpc_W Is Nothing Then
                    _ValorTaxaCartao_rpc_W = TearOff.ValorTaxaCartao_rpc
                End If
                Return _ValorTaxaCartao_rpc_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_rpc() As WhereParameter
            Get
                If _Modalidade_rpc_W Is Nothing Then
                    _Modalidade_rpc_W = TearOff.Modalidade_rpc
                End If
                Return _Modalidade_rpc_W
            End Get
        End Property

        Public ReadOnly Property TotalParcelas_rpc() As WhereParameter
            Get
                If _TotalParcelas_rpc_W Is Nothing Then
                    _TotalParcelas_rpc_W = TearOff.TotalParcelas_rpc
                End If
                Return _TotalParcelas_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumResumoVenda_rpc() As WhereParameter
            Get
                If _NumResumoVenda_rpc_W Is Nothing Then
                    _NumResumoVenda_rpc_W = TearOff.NumResumoVenda_rpc
                End If
                Return _NumResumoVenda_rpc_W
            End Get
        End Property

        Public ReadOnly Property EntSai_Rpc() As WhereParameter
            Get
                If _EntSai_Rpc_W Is Nothing Then
                    _EntSai_Rpc_W = TearOff.EntSai_Rpc
                End If
                Return _EntSai_Rpc_W
            End Get
        End Property

        Public ReadOnly Property NumEs_Rpc() As WhereParameter
            Get
                If _NumEs_Rpc_W Is Nothing Then
                    _NumEs_Rpc_W = TearOff.NumEs_Rpc
                End If
                Return _NumEs_Rpc_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Each slot is Nothing until its property is first read, and
        ''' again after WhereClauseReset.
        ''' </summary>
        Private _NumReceb_rpc_W As WhereParameter = Nothing
        Private _Tipo_rpc_W As WhereParameter = Nothing
        Private _NumCont_rpc_W As WhereParameter = Nothing
        Private _Empresa_rpc_W As WhereParameter = Nothing
        Private _Conta_rpc_W As WhereParameter = Nothing
        Private _Banco_rpc_W As WhereParameter = Nothing
        Private _NumTerminal_rpc_W As WhereParameter = Nothing
        Private _NSU_rpc_W As WhereParameter = Nothing
        Private _NumReferencia_rpc_W As WhereParameter = Nothing
        Private _CodAutorizacao_rpc_W As WhereParameter = Nothing
        Private _ValorTaxaCartao_rpc_W As WhereParameter = Nothing
        Private _Modalidade_rpc_W As WhereParameter = Nothing
        Private _TotalParcelas_rpc_W As WhereParameter = Nothing
        Private _NumResumoVenda_rpc_W As WhereParameter = Nothing
        Private _EntSai_Rpc_W As WhereParameter = Nothing
        Private _NumEs_Rpc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Call this between queries on the same entity. It empties the per-column caches and the
        ''' query's where list, so a column read afterwards goes back through the tear-off and
        ''' registers a fresh parameter. The TearOffWhereParameter itself is kept because it holds
        ''' no per-query state.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumReceb_rpc_W = Nothing
            _Tipo_rpc_W = Nothing
            _NumCont_rpc_W = Nothing
            _Empresa_rpc_W = Nothing
            _Conta_rpc_W = Nothing
            _Banco_rpc_W = Nothing
            _NumTerminal_rpc_W = Nothing
            _NSU_rpc_W = Nothing
            _NumReferencia_rpc_W = Nothing
            _CodAutorizacao_rpc_W = Nothing
            _ValorTaxaCartao_rpc_W = Nothing
            _Modalidade_rpc_W = Nothing
            _TotalParcelas_rpc_W = Nothing
            _NumResumoVenda_rpc_W = Nothing
            _EntSai_Rpc_W = Nothing
            _NumEs_Rpc_W = Nothing
            ' Runs after the caches are cleared. No cached field is then left pointing at a
            ' parameter from the flushed list.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity; this clause uses only its Query and QuerySource members.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Built lazily and held for the entity's lifetime. Conditions cached in it therefore persist
    ''' across loads until WhereClauseReset is called.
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
    ''' Mirrors WhereClause for aggregates. Column properties cache one AggregateParameter each,
    ''' TearOff properties add a new one per read, and AggregateClauseReset clears both sides.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created and reused, like the where tear-off, and bound back to this aggregate
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' A new AggregateParameter is added to the query on every read of a getter here; only the
        ''' cached properties of AggregateClause avoid duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReceb_rpc() As AggregateParameter
                Get
                    ' AddAggregateParameter receives no QuerySource, unlike the where
                    ' registration. An aggregate carries only the column constant and its
                    ' Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReceb_rpc, Parameters.NumReceb_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_rpc, Parameters.Tipo_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCont_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCont_rpc, Parameters.NumCont_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rpc, Parameters.Empresa_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_rpc, Parameters.Conta_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_rpc, Parameters.Banco_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTerminal_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTerminal_rpc, Parameters.NumTerminal_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NSU_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NSU_rpc, Parameters.NSU_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReferencia_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReferencia_rpc, Parameters.NumReferencia_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAutorizacao_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAutorizacao_rpc, Parameters.CodAutorizacao_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTaxaCartao_rpc() As AggregateParameter
                Get
                    ' The aggregate for ValorTaxaCartao_rpc gets the adDouble parameter, the only
                    ' one not typed by SqlDbType.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTaxaCartao_rpc, Parameters.ValorTaxaCartao_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Modalidade_rpc, Parameters.Modalidade_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalParcelas_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TotalParcelas_rpc, Parameters.TotalParcelas_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumResumoVenda_rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumResumoVenda_rpc, Parameters.NumResumoVenda_rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_Rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSai_Rpc, Parameters.EntSai_Rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_Rpc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_Rpc, Parameters.NumEs_Rpc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached like the Where properties. The first read registers one aggregate for
        ''' NumReceb_rpc, and later reads return the same object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumReceb_rpc() As AggregateParameter
            Get
                If _NumReceb_rpc_W Is Nothing Then
                    _NumReceb_rpc_W = TearOff.NumReceb_rpc
                End If
                Return _NumReceb_rpc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_rpc() As AggregateParameter
            Get
                If _Tipo_rpc_W Is Nothing Then
                    _Tipo_rpc_W = TearOff.Tipo_rpc
                End If
                Return _Tipo_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumCont_rpc() As AggregateParameter
            Get
                If _NumCont_rpc_W Is Nothing Then
                    _NumCont_rpc_W = TearOff.NumCont_rpc
                End If
                Return _NumCont_rpc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_rpc() As AggregateParameter
            Get
                If _Empresa_rpc_W Is Nothing Then
                    _Empresa_rpc_W = TearOff.Empresa_rpc
                End If
                Return _Empresa_rpc_W
            End Get
        End Property

        Public ReadOnly Property Conta_rpc() As AggregateParameter
            Get
                If _Conta_rpc_W Is Nothing Then
                    _Conta_rpc_W = TearOff.Conta_rpc
                End If
                Return _Conta_rpc_W
            End Get
        End Property

        Public ReadOnly Property Banco_rpc() As AggregateParameter
            Get
                If _Banco_rpc_W Is Nothing Then
                    _Banco_rpc_W = TearOff.Banco_rpc
                End If
                Return _Banco_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumTerminal_rpc() As AggregateParameter
            Get
                If _NumTerminal_rpc_W Is Nothing Then
                    _NumTerminal_rpc_W = TearOff.NumTerminal_rpc
                End If
                Return _NumTerminal_rpc_W
            End Get
        End Property

        Public ReadOnly Property NSU_rpc() As AggregateParameter
            Get
                If _NSU_rpc_W Is Nothing Then
                    _NSU_rpc_W = TearOff.NSU_rpc
                End If
                Return _NSU_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumReferencia_rpc() As AggregateParameter
            Get
                If _NumReferencia_rpc_W Is Nothing Then
                    _NumReferencia_rpc_W = TearOff.NumReferencia_rpc
                End If
                Return _NumReferencia_rpc_W
            End Get
        End Property

        Public ReadOnly Property CodAutorizacao_rpc() As AggregateParameter
            Get
                If _CodAutorizacao_rpc_W Is Nothing Then
                    _CodAutorizacao_rpc_W = TearOff.CodAutorizacao_rpc
                End If
                Return _CodAutorizacao_rpc_W
            End Get
        End Property

        Public ReadOnly Property ValorTaxaCartao_rpc() As AggregateParameter
            Get
                If _ValorTaxaCartao_rpc_W Is Nothing Then
                    _ValorTaxaCartao_rpc_W = TearOff.ValorTaxaCartao_rpc
                End If
                Return _ValorTaxaCartao_rpc_W
            End Get
        End Property

        Public ReadOnly Property Modalidade_rpc() As AggregateParameter
            Get
                If _Modalidade_rpc_W Is Nothing Then
                    _Modalidade_rpc_W = TearOff.Modalidade_rpc
                End If
                Return _Modalidade_rpc_W
            End Get
        End Property

        Public ReadOnly Property TotalParcelas_rpc() As AggregateParameter
            Get
                If _TotalParcelas_rpc_W Is Nothing Then
                    _TotalParcelas_rpc_W = TearOff.TotalParcelas_rpc
                End If
                Return _TotalParcelas_rpc_W
            End Get
        End Property

        Public ReadOnly Property NumResumoVenda_rpc() As AggregateParameter
            Get
                If _NumResumoVenda_rpc_W Is Nothing Then
                    _NumResumoVenda_rpc_W = TearOff.NumResumoVenda_rpc
                End If
                Return _NumResumoVenda_rpc_W
            End Get
        End Property

        Public ReadOnly Property EntSai_Rpc() As AggregateParameter
            Get
                If _EntSai_Rpc_W Is Nothing Then
                    _EntSai_Rpc_W = TearOff.EntSai_Rpc
                End If
                Return _EntSai_Rpc_W
            End Get
        End Property

        Public ReadOnly Property NumEs_Rpc() As AggregateParameter
            Get
                If _NumEs_Rpc_W Is Nothing Then
                    _NumEs_Rpc_W = TearOff.NumEs_Rpc
                End If
                Return _NumEs_Rpc_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the aggregate properties. They share the _W suffix with the where caches
        ''' but hold AggregateParameter objects.
        ''' </summary>
        Private _NumReceb_rpc_W As AggregateParameter = Nothing
        Private _Tipo_rpc_W As AggregateParameter = Nothing
        Private _NumCont_rpc_W As AggregateParameter = Nothing
        Private _Empresa_rpc_W As AggregateParameter = Nothing
        Private _Conta_rpc_W As AggregateParameter = Nothing
        Private _Banco_rpc_W As AggregateParameter = Nothing
        Private _NumTerminal_rpc_W As AggregateParameter = Nothing
        Private _NSU_rpc_W As AggregateParameter = Nothing
        Private _NumReferencia_rpc_W As AggregateParameter = Nothing
        Private _CodAutorizacao_rpc_W As AggregateParameter = Nothing
        Private _ValorTaxaCartao_rpc_W As AggregateParameter = Nothing
        Private _Modalidade_rpc_W As AggregateParameter = Nothing
        Private _TotalParcelas_rpc_W As AggregateParameter = Nothing
        Private _NumResumoVenda_rpc_W As AggregateParameter = Nothing
        Private _EntSai_Rpc_W As AggregateParameter = Nothing
        Private _NumEs_Rpc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The same two-step reset as WhereClauseReset, acting on the aggregate list. The _W caches
        ''' are cleared first, then the query's aggregate parameters are flushed, so the next column
        ''' read registers anew.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumReceb_rpc_W = Nothing
            _Tipo_rpc_W = Nothing
            _NumCont_rpc_W = Nothing
            _Empresa_rpc_W = Nothing
            _Conta_rpc_W = Nothing
            _Banco_rpc_W = Nothing
            _NumTerminal_rpc_W = Nothing
            _NSU_rpc_W = Nothing
            _NumReferencia_rpc_W = Nothing
            _CodAutorizacao_rpc_W = Nothing
            _ValorTaxaCartao_rpc_W = Nothing
            _Modalidade_rpc_W = Nothing
            _TotalParcelas_rpc_W = Nothing
            _NumResumoVenda_rpc_W = Nothing
            _EntSai_Rpc_W = Nothing
            _NumEs_Rpc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept. Aggregates registered through it stay cached until
    ''' AggregateClauseReset is called.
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
    ''' Wraps one JoinParameter rather than the entity, so everything it adds goes into that join's
    ''' JoinConditions dictionary. Conditions are looked up by key before being created, both by the
    ''' tear-off and by AddJoinCondition. Asking twice for the same column therefore returns the
    ''' existing condition instead of adding another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Stores the JoinParameter it is given. The tear-off, the result-column methods and
        ''' AddJoinCondition all work through that stored object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on the join parameter, not on this clause, so the tear-off reads and writes the
        ''' same JoinConditions dictionary that AddJoinCondition uses.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' These getters are idempotent per column, unlike the where and aggregate tear-offs. Each
        ''' checks JoinConditions for the bare column name, returns the stored condition if present,
        ''' and creates and adds one only when the key is absent.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReceb_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumReceb_rpc") Then
                        where = Me._clause.JoinConditions("NumReceb_rpc")
                    Else
                        ' The ContainsKey test above uses the same bare column name given here as
                        ' the condition's name. The last argument names this entity's table;
                        ' AddJoinCondition of JoinClause passes Nothing in that position instead.
                        where = New JoinCondition("NumReceb_rpc", Parameters.NumReceb_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_rpc") Then
                        where = Me._clause.JoinConditions("Tipo_rpc")
                    Else
                        where = New JoinCondition("Tipo_rpc", Parameters.Tipo_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCont_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCont_rpc") Then
                        where = Me._clause.JoinConditions("NumCont_rpc")
                    Else
                        where = New JoinCondition("NumCont_rpc", Parameters.NumCont_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_rpc") Then
                        where = Me._clause.JoinConditions("Empresa_rpc")
                    Else
                        where = New JoinCondition("Empresa_rpc", Parameters.Empresa_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Conta_rpc") Then
                        where = Me._clause.JoinConditions("Conta_rpc")
                    Else
                        where = New JoinCondition("Conta_rpc", Parameters.Conta_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Banco_rpc") Then
                        where = Me._clause.JoinConditions("Banco_rpc")
                    Else
                        where = New JoinCondition("Banco_rpc", Parameters.Banco_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTerminal_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumTerminal_rpc") Then
                        where = Me._clause.JoinConditions("NumTerminal_rpc")
                    Else
                        where = New JoinCondition("NumTerminal_rpc", Parameters.NumTerminal_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NSU_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NSU_rpc") Then
                        where = Me._clause.JoinConditions("NSU_rpc")
                    Else
                        where = New JoinCondition("NSU_rpc", Parameters.NSU_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumReferencia_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumReferencia_rpc") Then
                        where = Me._clause.JoinConditions("NumReferencia_rpc")
                    Else
                        where = New JoinCondition("NumReferencia_rpc", Parameters.NumReferencia_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAutorizacao_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodAutorizacao_rpc") Then
                        where = Me._clause.JoinConditions("CodAutorizacao_rpc")
                    Else
                        where = New JoinCondition("CodAutorizacao_rpc", Parameters.CodAutorizacao_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTaxaCartao_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ValorTaxaCartao_rpc") Then
                        where = Me._clause.JoinConditions("ValorTaxaCartao_rpc")
                    Else
                        where = New JoinCondition("ValorTaxaCartao_rpc", Parameters.ValorTaxaCartao_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Modalidade_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Modalidade_rpc") Then
                        where = Me._clause.JoinConditions("Modalidade_rpc")
                    Else
                        where = New JoinCondition("Modalidade_rpc", Parameters.Modalidade_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TotalParcelas_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TotalParcelas_rpc") Then
                        where = Me._clause.JoinConditions("TotalParcelas_rpc")
                    Else
                        where = New JoinCondition("TotalParcelas_rpc", Parameters.TotalParcelas_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumResumoVenda_rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumResumoVenda_rpc") Then
                        where = Me._clause.JoinConditions("NumResumoVenda_rpc")
                    Else
                        where = New JoinCondition("NumResumoVenda_rpc", Parameters.NumResumoVenda_rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSai_Rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("EntSai_Rpc") Then
                        where = Me._clause.JoinConditions("EntSai_Rpc")
                    Else
                        where = New JoinCondition("EntSai_Rpc", Parameters.EntSai_Rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_Rpc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumEs_Rpc") Then
                        where = Me._clause.JoinConditions("NumEs_Rpc")
                    Else
                        where = New JoinCondition("NumEs_Rpc", Parameters.NumEs_Rpc, "", WhereParameter.Operand.Equal, False, Nothing, "RecebePgtoCartao")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Holds a JoinParameter despite the name, with no reference back to the JoinClause.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Forwards the name unchanged to AddResultColumnFromJoinedTable. Nothing here checks it
        ''' against ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the join parameter; the join conditions are left untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary the tear-offs search, so the next tear-off read creates and
        ''' adds a fresh condition. The cached _J fields of this instance are reset too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumReceb_rpc_J = Nothing
            Me._Tipo_rpc_J = Nothing
            Me._NumCont_rpc_J = Nothing
            Me._Empresa_rpc_J = Nothing
            Me._Conta_rpc_J = Nothing
            Me._Banco_rpc_J = Nothing
            Me._NumTerminal_rpc_J = Nothing
            Me._NSU_rpc_J = Nothing
            Me._NumReferencia_rpc_J = Nothing
            Me._CodAutorizacao_rpc_J = Nothing
            Me._ValorTaxaCartao_rpc_J = Nothing
            Me._Modalidade_rpc_J = Nothing
            Me._TotalParcelas_rpc_J = Nothing
            Me._NumResumoVenda_rpc_J = Nothing
            Me._EntSai_Rpc_J = Nothing
            Me._NumEs_Rpc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim condition As JoinCondition
            Dim key As String
            If Not FromJoinClause Is Nothing Then
                ' FromJoinClause._joinparameter can be read directly because both objects are
                ' JoinClause instances. The cast to _Parameter exposes Name on the ADO parameter.
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ((CType(ColumnParameter, _Parameter)).Name.Replace("@", "")) & "]"
            Else
                key = ((CType(ColumnParameter, _Parameter)).Name.Replace("@", ""))
            End If

            ' An existing key wins. The Operand passed now is ignored when a condition with this
            ' key is already present.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                condition = Me._joinparameter.JoinConditions(key)
            Else
                ' The table argument is Nothing here, whereas the tear-offs pass RecebePgtoCartao.
                condition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' The only link to the join. The result-column methods, ClearJoinConditions,
        ''' AddJoinCondition and the tear-off all act on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "JoinConditions"
        ''' <summary>
        ''' Per-instance caches. JoinsProxy.Item creates a new JoinClause on each read, so these
        ''' start empty every time. The tear-off still finds earlier conditions in the shared
        ''' dictionary, so no duplicate is added.
        ''' </summary>
        Private _NumReceb_rpc_J As JoinCondition = Nothing
        Private _Tipo_rpc_J As JoinCondition = Nothing
        Private _NumCont_rpc_J As JoinCondition = Nothing
        Private _Empresa_rpc_J As JoinCondition = Nothing
        Private _Conta_rpc_J As JoinCondition = Nothing
        Private _Banco_rpc_J As JoinCondition = Nothing
        Private _NumTerminal_rpc_J As JoinCondition = Nothing
        Private _NSU_rpc_J As JoinCondition = Nothing
        Private _NumReferencia_rpc_J As JoinCondition = Nothing
        Private _CodAutorizacao_rpc_J As JoinCondition = Nothing
        Private _ValorTaxaCartao_rpc_J As JoinCondition = Nothing
        Private _Modalidade_rpc_J As JoinCondition = Nothing
        Private _TotalParcelas_rpc_J As JoinCondition = Nothing
        Private _NumResumoVenda_rpc_J As JoinCondition = Nothing
        Private _EntSai_Rpc_J As JoinCondition = Nothing
        Private _NumEs_Rpc_J As JoinCondition = Nothing

        Public ReadOnly Property NumReceb_rpc() As JoinCondition
            Get
                ' The cache belongs to this JoinClause instance. ClearJoinConditions sets
                ' these fields back to Nothing, so the next read registers a new condition.
                If _NumReceb_rpc_J Is Nothing Then
                    _NumReceb_rpc_J = TearOff.NumReceb_rpc
                End If
                Return _NumReceb_rpc_J
            End Get
        End Property

        Public ReadOnly Property Tipo_rpc() As JoinCondition
            Get
                If _Tipo_rpc_J Is Nothing Then
                    _Tipo_rpc_J = TearOff.Tipo_rpc
                End If
                Return _Tipo_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumCont_rpc() As JoinCondition
            Get
                If _NumCont_rpc_J Is Nothing Then
                    _NumCont_rpc_J = TearOff.NumCont_rpc
                End If
                Return _NumCont_rpc_J
            End Get
        End Property

        Public ReadOnly Property Empresa_rpc() As JoinCondition
            Get
                If _Empresa_rpc_J Is Nothing Then
                    _Empresa_rpc_J = TearOff.Empresa_rpc
                End If
                Return _Empresa_rpc_J
            End Get
        End Property

        Public ReadOnly Property Conta_rpc() As JoinCondition
            Get
                If _Conta_rpc_J Is Nothing Then
                    _Conta_rpc_J = TearOff.Conta_rpc
                End If
                Return _Conta_rpc_J
            End Get
        End Property

        Public ReadOnly Property Banco_rpc() As JoinCondition
            Get
                If _Banco_rpc_J Is Nothing Then
                    _Banco_rpc_J = TearOff.Banco_rpc
                End If
                Return _Banco_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumTerminal_rpc() As JoinCondition
            Get
                If _NumTerminal_rpc_J Is Nothing Then
                    _NumTerminal_rpc_J = TearOff.NumTerminal_rpc
                End If
                Return _NumTerminal_rpc_J
            End Get
        End Property

        Public ReadOnly Property NSU_rpc() As JoinCondition
            Get
                If _NSU_rpc_J Is Nothing Then
                    _NSU_rpc_J = TearOff.NSU_rpc
                End If
                Return _NSU_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumReferencia_rpc() As JoinCondition
            Get
                If _NumReferencia_rpc_J Is Nothing Then
                    _NumReferencia_rpc_J = TearOff.NumReferencia_rpc
                End If
                Return _NumReferencia_rpc_J
            End Get
        End Property

        Public ReadOnly Property CodAutorizacao_rpc() As JoinCondition
            Get
                If _CodAutorizacao_rpc_J Is Nothing Then
                    _CodAutorizacao_rpc_J = TearOff.CodAutorizacao_rpc
                End If
                Return _CodAutorizacao_rpc_J
            End Get
        End Property

        Public ReadOnly Property ValorTaxaCartao_rpc() As JoinCondition
            Get
                If _ValorTaxaCartao_rpc_J Is Nothing Then
                    _ValorTaxaCartao_rpc_J = TearOff.ValorTaxaCartao_rpc
                End If
                Return _ValorTaxaCartao_rpc_J
            End Get
        End Property

        Public ReadOnly Property Modalidade_rpc() As JoinCondition
            Get
                If _Modalidade_rpc_J Is Nothing Then
                    _Modalidade_rpc_J = TearOff.Modalidade_rpc
                End If
                Return _Modalidade_rpc_J
            End Get
        End Property

        Public ReadOnly Property TotalParcelas_rpc() As JoinCondition
            Get
                If _TotalParcelas_rpc_J Is Nothing Then
                    _TotalParcelas_rpc_J = TearOff.TotalParcelas_rpc
                End If
                Return _TotalParcelas_rpc_J
            End Get
        End Property

        Public ReadOnly Property NumResumoVenda_rpc() As JoinCondition
            Get
                If _NumResumoVenda_rpc_J Is Nothing Then
                    _NumResumoVenda_rpc_J = TearOff.NumResumoVenda_rpc
                End If
                Return _NumResumoVenda_rpc_J
            End Get
        End Property

        Public ReadOnly Property EntSai_Rpc() As JoinCondition
            Get
                If _EntSai_Rpc_J Is Nothing Then
                    _EntSai_Rpc_J = TearOff.EntSai_Rpc
                End If
                Return _EntSai_Rpc_J
            End Get
        End Property

        Public ReadOnly Property NumEs_Rpc() As JoinCondition
            Get
                If _NumEs_Rpc_J Is Nothing Then
                    _NumEs_Rpc_J = TearOff.NumEs_Rpc
                End If
                Return _NumEs_Rpc_J
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' A typed view over ListJoinsParameter that hands out JoinClause wrappers by alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read returns a new JoinClause around the stored JoinParameter. Two reads with the
        ''' same alias give different objects that act on the same conditions. An alias that is not
        ''' present yields Nothing rather than an exception, so callers must check the result before
        ''' using it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing
            End Get
        End Property

    End Class

#End Region

    ''' <summary>
    ''' Adds nothing beyond the base AddNew. Column values are then set by the caller, or by the
    ''' AddNew overload that takes a RecebePgtoCartaoInfo.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row with a plain text command. parameters stays Nothing because the statement
    ''' has no placeholders, and the Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Dim sqlAccess As String = ""

        ' The table name is concatenated without brackets here, while LoadByPrimaryKey, the insert
        ' and the delete wrap it in [ ].
        sqlAccess = "SELECT * FROM " & Me.QuerySource

        Return MyBase.LoadFromSql(sqlAccess, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the rows matching the four key values. Fresh Parameters objects are the keys of the
    ''' ListDictionary, added in the order NumReceb_rpc, Tipo_rpc, NumCont_rpc, Empresa_rpc, which
    ''' is not the argument order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rpc As Int16, ByVal NumCont_rpc As Int16, ByVal NumReceb_rpc As Integer, ByVal Tipo_rpc As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereClausePK As String = ""
        parameters.Add(_RecebePgtoCartao.Parameters.NumReceb_rpc, NumReceb_rpc)
        parameters.Add(_RecebePgtoCartao.Parameters.Tipo_rpc, Tipo_rpc)
        parameters.Add(_RecebePgtoCartao.Parameters.NumCont_rpc, NumCont_rpc)
        parameters.Add(_RecebePgtoCartao.Parameters.Empresa_rpc, Empresa_rpc)

        ' CriaDeclaracaoParametros is called on the ListDictionary here but on the Command in
        ' GetDeleteCommand. In both places its result opens the SQL text.
        Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' whereClausePK is still empty at this point, so this line ends with "WHERE ". The
        ' predicate itself is appended in the LoadFromSql call below.
        sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereClausePK

        ' The WHERE text comes from the base class rather than being built from the four
        ' arguments. Only the parameter values passed alongside come from the arguments.
        whereClausePK = MyBase.GetWherePrimaryKey()

        ' The statement is the declaration text, the SELECT and the base key predicate. The four
        ' key values travel separately in parameters.
        Return MyBase.LoadFromSql(sqlAccess + whereClausePK, parameters, CommandTypeEnum.adCmdText)

    End Function

#Region "Parameters"

    ''' <summary>
    ''' Supplies the ADO parameters used by every command and clause in this class. Each property
    ''' calls CriaADODBAParameter again on every read instead of returning a stored object. The
    ''' names carry the '@' prefix that GetInsertCommand and AddJoinCondition strip to recover the
    ''' column name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumReceb_rpc() As Parameter
            Get
                ' Int with size 0. Every SqlDbType numeric parameter here passes 0; only the
                ' VarChar ones give a length.
                Return UAUADODBUtil.CriaADODBAParameter("@NumReceb_rpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_rpc() As Parameter
            Get
                ' VarChar of length 1, for the key column Tipo_rpc.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_rpc", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property NumCont_rpc() As Parameter
            Get
                ' SmallInt, matching the Int16 type of the NumCont_rpc property and of the
                ' LoadByPrimaryKey and Delete arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCont_rpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_rpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_rpc() As Parameter
            Get
                ' VarChar of length 20, the longest string parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_rpc", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_rpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTerminal_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTerminal_rpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NSU_rpc() As Parameter
            Get
                ' VarChar of length 15, the same length used for NumReferencia_rpc,
                ' CodAutorizacao_rpc and NumResumoVenda_rpc.
                Return UAUADODBUtil.CriaADODBAParameter("@NSU_rpc", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property NumReferencia_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReferencia_rpc", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property CodAutorizacao_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAutorizacao_rpc", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTaxaCartao_rpc() As Parameter
            Get
                ' Unlike the others, this uses UAUADODB.DataTypeEnum.adDouble and passes a fourth
                ' argument. It feeds the Double property ValorTaxaCartao_rpc.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTaxaCartao_rpc", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property Modalidade_rpc() As Parameter
            Get
                ' SmallInt, matching the Int16 Modalidade_rpc property.
                Return UAUADODBUtil.CriaADODBAParameter("@Modalidade_rpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TotalParcelas_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TotalParcelas_rpc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumResumoVenda_rpc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumResumoVenda_rpc", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property EntSai_Rpc() As Parameter
            Get
                ' TinyInt, matching the Byte type of the EntSai_Rpc property.
                Return UAUADODBUtil.CriaADODBAParameter("@EntSai_Rpc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEs_Rpc() As Parameter
            Get
                ' Int, matching the Integer NumEs_Rpc property.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEs_Rpc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"

    ''' <summary>
    ''' Compile-time constants holding each column's name as written in SQL, used by the where and
    ''' aggregate tear-offs. The join tear-offs, GetField calls, IsColumnNull checks and
    ''' RecebePgtoCartaoColumnNames repeat the same text as literals. Renaming a column means
    ''' changing all of them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const NumReceb_rpc As String = "NumReceb_rpc"
        Public Const Tipo_rpc As String = "Tipo_rpc"
        Public Const NumCont_rpc As String = "NumCont_rpc"
        Public Const Empresa_rpc As String = "Empresa_rpc"
        Public Const Conta_rpc As String = "Conta_rpc"
        Public Const Banco_rpc As String = "Banco_rpc"
        Public Const NumTerminal_rpc As String = "NumTerminal_rpc"
        Public Const NSU_rpc As String = "NSU_rpc"
        Public Const NumReferencia_rpc As String = "NumReferencia_rpc"
        Public Const CodAutorizacao_rpc As String = "CodAutorizacao_rpc"
        Public Const ValorTaxaCartao_rpc As String = "ValorTaxaCartao_rpc"
        Public Const Modalidade_rpc As String = "Modalidade_rpc"
        Public Const TotalParcelas_rpc As String = "TotalParcelas_rpc"
        Public Const NumResumoVenda_rpc As String = "NumResumoVenda_rpc"
        ''' <summary>
        ''' EntSai_Rpc and NumEs_Rpc end in _Rpc, the other fourteen columns in _rpc. Every literal
        ''' in this class repeats that exact spelling.
        ''' </summary>
        Public Const EntSai_Rpc As String = "EntSai_Rpc"
        Public Const NumEs_Rpc As String = "NumEs_Rpc"

    End Class
#End Region

#Region "Properties"
    ''' <summary>
    ''' Reads and writes act on the current row. GetField receives both the MyFields slot and the
    ''' column name, and the typed helper converts the value. Int maps to Integer, SmallInt to
    ''' Int16, TinyInt to Byte, VarChar to String and the adDouble column to Double, matching the
    ''' Parameters types.
    ''' </summary>
    Public Overridable Property NumReceb_rpc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumReceb_rpc, "NumReceb_rpc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumReceb_rpc, "NumReceb_rpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column. AddNew(info) and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property Tipo_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Tipo_rpc, "Tipo_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Tipo_rpc, "Tipo_rpc"), Value)
        End Set
    End Property

    Public Overridable Property NumCont_rpc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumCont_rpc, "NumCont_rpc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumCont_rpc, "NumCont_rpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_rpc, NumCont_rpc, NumReceb_rpc and Tipo_rpc together form the key listed by
    ''' GetPrimaryKeyFields.
    ''' </summary>
    Public Overridable Property Empresa_rpc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_rpc, "Empresa_rpc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_rpc, "Empresa_rpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of six columns that AddNew(info) and GetInfoData treat as nullable, copying them only
    ''' when the source is not null.
    ''' </summary>
    Public Overridable Property Conta_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_rpc, "Conta_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Conta_rpc, "Conta_rpc"), Value)
        End Set
    End Property

    Public Overridable Property Banco_rpc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_rpc, "Banco_rpc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Banco_rpc, "Banco_rpc"), Value)
        End Set
    End Property

    Public Overridable Property NumTerminal_rpc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumTerminal_rpc, "NumTerminal_rpc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumTerminal_rpc, "NumTerminal_rpc"), Value)
        End Set
    End Property

    Public Overridable Property NSU_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NSU_rpc, "NSU_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NSU_rpc, "NSU_rpc"), Value)
        End Set
    End Property

    Public Overridable Property NumReferencia_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumReferencia_rpc, "NumReferencia_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumReferencia_rpc, "NumReferencia_rpc"), Value)
        End Set
    End Property

    Public Overridable Property CodAutorizacao_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodAutorizacao_rpc, "CodAutorizacao_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodAutorizacao_rpc, "CodAutorizacao_rpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' No null guard surrounds this column elsewhere. AddNew(info) and GetInfoData copy it without
    ''' IsColumnNull, unlike Conta_rpc or TotalParcelas_rpc.
    ''' </summary>
    Public Overridable Property ValorTaxaCartao_rpc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorTaxaCartao_rpc, "ValorTaxaCartao_rpc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorTaxaCartao_rpc, "ValorTaxaCartao_rpc"), Value)
        End Set
    End Property

    Public Overridable Property Modalidade_rpc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Modalidade_rpc, "Modalidade_rpc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Modalidade_rpc, "Modalidade_rpc"), Value)
        End Set
    End Property

    Public Overridable Property TotalParcelas_rpc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TotalParcelas_rpc, "TotalParcelas_rpc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.TotalParcelas_rpc, "TotalParcelas_rpc"), Value)
        End Set
    End Property

    Public Overridable Property NumResumoVenda_rpc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumResumoVenda_rpc, "NumResumoVenda_rpc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumResumoVenda_rpc, "NumResumoVenda_rpc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, so the property accepts only 0 to 255. Text input goes through s_EntSai_Rpc and
    ''' SetByteAsString.
    ''' </summary>
    Public Overridable Property EntSai_Rpc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.EntSai_Rpc, "EntSai_Rpc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.EntSai_Rpc, "EntSai_Rpc"), Value)
        End Set
    End Property

    Public Overridable Property NumEs_Rpc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEs_Rpc, "NumEs_Rpc"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEs_Rpc, "NumEs_Rpc"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' A text view of the column for callers that cannot hold a typed null. A null column reads as
    ''' an empty string, and assigning an empty string stores null, so null read here and written
    ''' back stays null. Any other text goes through SetIntegerAsString, and its result is assigned
    ''' through the typed NumReceb_rpc setter.
    ''' </summary>
    Public Overridable Property s_NumReceb_rpc As String
        Get
            If Me.IsColumnNull("NumReceb_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumReceb_rpc, "NumReceb_rpc"))
        End Get
        Set(ByVal Value As String)
            ' String.Empty = Value is also True when Value is Nothing, because Visual Basic
            ' compares Nothing as an empty string. Assigning Nothing therefore stores null too.
            If String.Empty = Value Then
                Me.SetColumnNull("NumReceb_rpc")
            Else
                Me.NumReceb_rpc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Tipo_rpc is a key column, so assigning an empty string here makes a key column null on the
    ''' current row.
    ''' </summary>
    Public Overridable Property s_Tipo_rpc As String
        Get
            If Me.IsColumnNull("Tipo_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Tipo_rpc, "Tipo_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Tipo_rpc")
            Else
                Me.Tipo_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for a SmallInt key column. Non-empty text goes through SetShortAsString and
    ''' then the Int16 setter.
    ''' </summary>
    Public Overridable Property s_NumCont_rpc As String
        Get
            If Me.IsColumnNull("NumCont_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumCont_rpc, "NumCont_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumCont_rpc")
            Else
                Me.NumCont_rpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_rpc As String
        Get
            If Me.IsColumnNull("Empresa_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_rpc, "Empresa_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_rpc")
            Else
                Me.Empresa_rpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Conta_rpc is nullable in AddNew(info) and GetInfoData, so the empty-string-to-null mapping
    ''' here lines up with how those methods treat it.
    ''' </summary>
    Public Overridable Property s_Conta_rpc As String
        Get
            If Me.IsColumnNull("Conta_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_rpc, "Conta_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Conta_rpc")
            Else
                Me.Conta_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_rpc As String
        Get
            If Me.IsColumnNull("Banco_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_rpc, "Banco_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Banco_rpc")
            Else
                Me.Banco_rpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTerminal_rpc As String
        Get
            If Me.IsColumnNull("NumTerminal_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumTerminal_rpc, "NumTerminal_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumTerminal_rpc")
            Else
                Me.NumTerminal_rpc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NSU_rpc As String
        Get
            If Me.IsColumnNull("NSU_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NSU_rpc, "NSU_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NSU_rpc")
            Else
                Me.NSU_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumReferencia_rpc As String
        Get
            If Me.IsColumnNull("NumReferencia_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumReferencia_rpc, "NumReferencia_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumReferencia_rpc")
            Else
                Me.NumReferencia_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAutorizacao_rpc As String
        Get
            If Me.IsColumnNull("CodAutorizacao_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodAutorizacao_rpc, "CodAutorizacao_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodAutorizacao_rpc")
            Else
                Me.CodAutorizacao_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text goes through SetDoubleAsString and GetDoubleAsString, so number formatting is
    ''' decided by those helpers, not here.
    ''' </summary>
    Public Overridable Property s_ValorTaxaCartao_rpc As String
        Get
            If Me.IsColumnNull("ValorTaxaCartao_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValorTaxaCartao_rpc, "ValorTaxaCartao_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValorTaxaCartao_rpc")
            Else
                Me.ValorTaxaCartao_rpc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Modalidade_rpc As String
        Get
            If Me.IsColumnNull("Modalidade_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Modalidade_rpc, "Modalidade_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Modalidade_rpc")
            Else
                Me.Modalidade_rpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' TotalParcelas_rpc is nullable elsewhere too, so an empty string written here is copied to
    ''' the info as a missing value by GetInfoData.
    ''' </summary>
    Public Overridable Property s_TotalParcelas_rpc As String
        Get
            If Me.IsColumnNull("TotalParcelas_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.TotalParcelas_rpc, "TotalParcelas_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TotalParcelas_rpc")
            Else
                Me.TotalParcelas_rpc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumResumoVenda_rpc As String
        Get
            If Me.IsColumnNull("NumResumoVenda_rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumResumoVenda_rpc, "NumResumoVenda_rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumResumoVenda_rpc")
            Else
                Me.NumResumoVenda_rpc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted by SetByteAsString and assigned to the Byte property, which
    ''' holds only 0 to 255.
    ''' </summary>
    Public Overridable Property s_EntSai_Rpc As String
        Get
            If Me.IsColumnNull("EntSai_Rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.EntSai_Rpc, "EntSai_Rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EntSai_Rpc")
            Else
                Me.EntSai_Rpc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEs_Rpc As String
        Get
            If Me.IsColumnNull("NumEs_Rpc") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEs_Rpc, "NumEs_Rpc"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumEs_Rpc")
            Else
                Me.NumEs_Rpc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sb As StringBuilder = New StringBuilder()
        Dim sbParams As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Runs before the loop so the loop sees all sixteen parameters in binding order.
        ' Reordering CreateParameters changes the column order, not the pairing of column and
        ' placeholder.
        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            sb.Append("[").Append(((CType(p, _Parameter)).Name).Replace("@", "")).Append("],")
            sbParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This needs at least one parameter, and
        ' CreateParameters always supplies sixteen.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
            Me.QuerySource, _
            sb.ToString(0, sb.Length - 1), _
            sbParams.ToString(0, sbParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter list as the insert. The SQL text comes from GetSQLUpdate in the base
    ''' class, fed with this command's parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim strSQL As String

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        strSQL = MyBase.GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = strSQL

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only the four key parameters, in the order LoadByPrimaryKey adds them: NumReceb_rpc,
    ''' Tipo_rpc, NumCont_rpc, Empresa_rpc. The statement is the text CriaDeclaracaoParametros
    ''' produces for them, followed by DELETE and the base class's key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sb As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumReceb_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Tipo_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumCont_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Empresa_rpc)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' &= appends, so the DELETE follows the parameter text in the same command string.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all sixteen columns, the four key columns first. Both the insert column list and the
    ''' update text are derived from this collection, so a new column must be appended here to be
    ''' written.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumReceb_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Tipo_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumCont_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Empresa_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Conta_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Banco_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumTerminal_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NSU_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumReferencia_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.CodAutorizacao_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.ValorTaxaCartao_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.Modalidade_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.TotalParcelas_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumResumoVenda_rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.EntSai_Rpc)
        cmd.Parameters.Append(_RecebePgtoCartao.Parameters.NumEs_Rpc)

    End Sub

    ''' <summary>
    ''' Lists the key columns by name for the base class, in the same order as the arguments of
    ''' LoadByPrimaryKey and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_rpc", "NumCont_rpc", "NumReceb_rpc", "Tipo_rpc"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and calling MoveNext; it loads
    ''' nothing, and the typed properties then read that row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Any Index at or beyond RowCount takes this branch. With 3 rows and Index 5, it
        ' rewinds and moves twice, which leaves the cursor on the last row, the same place
        ' Index = 3 would reach.
        If Index >= Me.RowCount Then

            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            'Fill the Properties with the entity specified with Index
            If Index <= 0 Then
                ' Zero and every negative Index end on the first row.
                Me.Rewind()
            Else
                ' Index 2 rewinds and moves twice, landing on the third row.
                Me.Rewind()
                Dim i As Integer = 0
                For i = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created and handed to Query.SetJoins on the first read only. Later reads return the same
    ''' proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)

            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The single validation entry point for AddNew, Insert and Alter, and it runs only
    ''' ValidaDadosNotNull. Throw with no argument rethrows the original exception with its stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)
        Try
            ValidaDadosNotNull(objRecebePgtoCartaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_rpc As Int16, ByVal NumCont_rpc As Int16, ByVal NumReceb_rpc As Integer, ByVal Tipo_rpc As String)

    End Sub

    ''' <summary>
    ''' Checks four string members: Tipo_rpc, NSU_rpc, NumReferencia_rpc and CodAutorizacao_rpc.
    ''' Each one that is Nothing adds its name and a comma to the list, and a non-empty list raises
    ''' ExceptionValoresInvalidos with the list as second argument. With NSU_rpc and
    ''' CodAutorizacao_rpc missing, the list is NSU_rpc,CodAutorizacao_rpc, with the trailing comma
    ''' kept. Numeric members are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)

        ' Despite the name this is a plain String; concatenation is enough for at most four
        ' entries.
        Dim stringBuilder As String = ""

        Try

            If objRecebePgtoCartaoInfo.Tipo_rpc Is Nothing Then
                stringBuilder = stringBuilder & "Tipo_rpc,"
            End If

            If objRecebePgtoCartaoInfo.NSU_rpc Is Nothing Then
                stringBuilder = stringBuilder & "NSU_rpc,"
            End If

            If objRecebePgtoCartaoInfo.NumReferencia_rpc Is Nothing Then
                stringBuilder = stringBuilder & "NumReferencia_rpc,"
            End If

            If objRecebePgtoCartaoInfo.CodAutorizacao_rpc Is Nothing Then
                stringBuilder = stringBuilder & "CodAutorizacao_rpc,"
            End If

            If stringBuilder <> "" Then
                Throw New ExceptionValoresInvalidos("", stringBuilder)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Updates or adds a row in the set held by the entity. After validation, a non-empty set is
    ''' searched by key. A match leaves the cursor on that row and its values are overwritten in
    ''' place; no match (EOF) adds a new row. An empty set always gets a new row. With rows loaded
    ''' and an info carrying an existing key, no row is added: that row is rewritten, and its key
    ''' columns receive the values they already had.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)

        Try

            ValidaDados(objRecebePgtoCartaoInfo)

            ' FindByPrimaryKey runs only when rows are loaded, so the EOF test is made only on a
            ' set that can contain a match.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objRecebePgtoCartaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' Key columns are copied unconditionally, whether the row was just added or found.
            Me.NumReceb_rpc = objRecebePgtoCartaoInfo.NumReceb_rpc
            Me.Tipo_rpc = objRecebePgtoCartaoInfo.Tipo_rpc
            Me.NumCont_rpc = objRecebePgtoCartaoInfo.NumCont_rpc
            Me.Empresa_rpc = objRecebePgtoCartaoInfo.Empresa_rpc
            ' Nullable columns are mirrored: a null in the info makes the row's column null
            ' instead of copying whatever the info member holds. The same pattern covers
            ' Banco_rpc, TotalParcelas_rpc, NumResumoVenda_rpc, EntSai_Rpc and NumEs_Rpc.
            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().Conta_rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().Conta_rpc)
            Else
                Me.Conta_rpc = objRecebePgtoCartaoInfo.Conta_rpc
            End If

            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().Banco_rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().Banco_rpc)
            Else
                Me.Banco_rpc = objRecebePgtoCartaoInfo.Banco_rpc
            End If

            ' NumTerminal_rpc through Modalidade_rpc are copied without a null check, so the row
            ' always receives the info's current values for them.
            Me.NumTerminal_rpc = objRecebePgtoCartaoInfo.NumTerminal_rpc
            Me.NSU_rpc = objRecebePgtoCartaoInfo.NSU_rpc
            Me.NumReferencia_rpc = objRecebePgtoCartaoInfo.NumReferencia_rpc
            Me.CodAutorizacao_rpc = objRecebePgtoCartaoInfo.CodAutorizacao_rpc
            Me.ValorTaxaCartao_rpc = objRecebePgtoCartaoInfo.ValorTaxaCartao_rpc
            Me.Modalidade_rpc = objRecebePgtoCartaoInfo.Modalidade_rpc
            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().TotalParcelas_rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().TotalParcelas_rpc)
            Else
                Me.TotalParcelas_rpc = objRecebePgtoCartaoInfo.TotalParcelas_rpc
            End If

            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().NumResumoVenda_rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().NumResumoVenda_rpc)
            Else
                Me.NumResumoVenda_rpc = objRecebePgtoCartaoInfo.NumResumoVenda_rpc
            End If

            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().EntSai_Rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().EntSai_Rpc)
            Else
                Me.EntSai_Rpc = objRecebePgtoCartaoInfo.EntSai_Rpc
            End If

            If objRecebePgtoCartaoInfo.IsColumnNull(objRecebePgtoCartaoInfo.ColumnNames().NumEs_Rpc) Then
                Me.SetColumnNull(objRecebePgtoCartaoInfo.ColumnNames().NumEs_Rpc)
            Else
                Me.NumEs_Rpc = objRecebePgtoCartaoInfo.NumEs_Rpc
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the info to the base Insert. If validation throws, the base Insert
    ''' is never reached.
    ''' </summary>
    Public Sub Insert(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)

        Try

            ValidaDados(objRecebePgtoCartaoInfo)

            MyBase.Insert(objRecebePgtoCartaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: ValidaDados must pass before the base Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)

        Try

            ValidaDados(objRecebePgtoCartaoInfo)

            MyBase.Alter(objRecebePgtoCartaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the four key values and forwards it, so both Delete overloads
    ''' share one path.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_rpc As Int16, ByVal NumCont_rpc As Int16, ByVal NumReceb_rpc As Integer, ByVal Tipo_rpc As String)

        Try

            ValidaDELETE(Empresa_rpc, NumCont_rpc, NumReceb_rpc, Tipo_rpc)

            Dim objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo = New RecebePgtoCartaoInfo()

            objRecebePgtoCartaoInfo.NumReceb_rpc = NumReceb_rpc
            objRecebePgtoCartaoInfo.Tipo_rpc = Tipo_rpc
            objRecebePgtoCartaoInfo.NumCont_rpc = NumCont_rpc
            objRecebePgtoCartaoInfo.Empresa_rpc = Empresa_rpc

            Delete(objRecebePgtoCartaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the locally held rows so the
    ''' set matches. The local copy is touched only when rows are loaded.
    ''' </summary>
    Public Sub Delete(ByVal objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo)

        Dim entity As RecebePgtoCartao = New RecebePgtoCartao()

        Try

            ValidaDELETE(objRecebePgtoCartaoInfo.Empresa_rpc, objRecebePgtoCartaoInfo.NumCont_rpc, objRecebePgtoCartaoInfo.NumReceb_rpc, objRecebePgtoCartaoInfo.Tipo_rpc)

            MyBase.Delete(objRecebePgtoCartaoInfo)

            If (MyBase.RowCount <> 0) Then

                ' The two calls around the search bracket it. Whatever ArmazenarPosicaoEFiltro
                ' saves before FindByPrimaryKey moves the cursor is restored by
                ' RestaurarPosicaoFiltro after the local delete.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh info carrying only the four key members, so the search uses the key and
                ' nothing else from the caller's object.
                Dim objRecebePgtoCartaoInfoAux As RecebePgtoCartaoInfo = New RecebePgtoCartaoInfo()

                objRecebePgtoCartaoInfoAux.NumReceb_rpc = objRecebePgtoCartaoInfo.NumReceb_rpc
                objRecebePgtoCartaoInfoAux.Tipo_rpc = objRecebePgtoCartaoInfo.Tipo_rpc
                objRecebePgtoCartaoInfoAux.NumCont_rpc = objRecebePgtoCartaoInfo.NumCont_rpc
                objRecebePgtoCartaoInfoAux.Empresa_rpc = objRecebePgtoCartaoInfo.Empresa_rpc

                MyBase.FindByPrimaryKey(objRecebePgtoCartaoInfoAux)
                ' EOF means the key is not among the loaded rows, and then nothing local is
                ' deleted.
                If Not Me.DefaultView.EOF Then
                    ' Both this call and AcceptChanges affect only the current record
                    ' (adAffectCurrent), the one FindByPrimaryKey located.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new RecebePgtoCartaoInfo. The values are assigned one by one,
    ''' so later changes to the returned object do not reach the entity's row.
    ''' </summary>
    Public Function GetInfoData() As RecebePgtoCartaoInfo

        Dim objRecebePgtoCartaoInfo As RecebePgtoCartaoInfo = New RecebePgtoCartaoInfo()

        ' The fields are copied only when neither EOF nor BOF is true, that is, when there is
        ' a current row. With no current row it still returns a new info object with its
        ' default values, never Nothing. That includes a cursor moved past the last row of a
        ' non-empty set.
        If Not (Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then

            ' Key columns are copied unconditionally, as in AddNew(info).
            objRecebePgtoCartaoInfo.NumReceb_rpc = Me.NumReceb_rpc
            objRecebePgtoCartaoInfo.Tipo_rpc = Me.Tipo_rpc
            objRecebePgtoCartaoInfo.NumCont_rpc = Me.NumCont_rpc
            objRecebePgtoCartaoInfo.Empresa_rpc = Me.Empresa_rpc
            ' A null column assigns nothing on the returned object, so that member keeps
            ' whatever RecebePgtoCartaoInfo starts with.
            If Not Me.IsColumnNull("Conta_rpc") Then
                objRecebePgtoCartaoInfo.Conta_rpc = Me.Conta_rpc
            End If

            If Not Me.IsColumnNull("Banco_rpc") Then
                objRecebePgtoCartaoInfo.Banco_rpc = Me.Banco_rpc
            End If

            ' Copied without IsColumnNull checks, matching AddNew(info), which also writes these
            ' columns unconditionally.
            objRecebePgtoCartaoInfo.NumTerminal_rpc = Me.NumTerminal_rpc
            objRecebePgtoCartaoInfo.NSU_rpc = Me.NSU_rpc
            objRecebePgtoCartaoInfo.NumReferencia_rpc = Me.NumReferencia_rpc
            objRecebePgtoCartaoInfo.CodAutorizacao_rpc = Me.CodAutorizacao_rpc
            objRecebePgtoCartaoInfo.ValorTaxaCartao_rpc = Me.ValorTaxaCartao_rpc
            objRecebePgtoCartaoInfo.Modalidade_rpc = Me.Modalidade_rpc
            If Not Me.IsColumnNull("TotalParcelas_rpc") Then
                objRecebePgtoCartaoInfo.TotalParcelas_rpc = Me.TotalParcelas_rpc
            End If

            If Not Me.IsColumnNull("NumResumoVenda_rpc") Then
                objRecebePgtoCartaoInfo.NumResumoVenda_rpc = Me.NumResumoVenda_rpc
            End If

            If Not Me.IsColumnNull("EntSai_Rpc") Then
                objRecebePgtoCartaoInfo.EntSai_Rpc = Me.EntSai_Rpc
            End If

            If Not Me.IsColumnNull("NumEs_Rpc") Then
                objRecebePgtoCartaoInfo.NumEs_Rpc = Me.NumEs_Rpc
            End If

        End If

        Return objRecebePgtoCartaoInfo

    End Function

    ''' <summary>
    ''' One MyFields per entity. Every typed property passes the matching slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' A plain holder of one UAUADODB.Field slot per column. It neither converts nor validates, and
    ''' every slot starts as Nothing.
    ''' </summary>
    Private Class MyFields

        Public Property NumReceb_rpc As UAUADODB.Field
            Get
                Return _NumReceb_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumReceb_rpc = Value
            End Set
        End Property
        Public Property Tipo_rpc As UAUADODB.Field
            Get
                Return _Tipo_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Tipo_rpc = Value
            End Set
        End Property
        Public Property NumCont_rpc As UAUADODB.Field
            Get
                Return _NumCont_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCont_rpc = Value
            End Set
        End Property
        Public Property Empresa_rpc As UAUADODB.Field
            Get
                Return _Empresa_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_rpc = Value
            End Set
        End Property
        Public Property Conta_rpc As UAUADODB.Field
            Get
                Return _Conta_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Conta_rpc = Value
            End Set
        End Property
        Public Property Banco_rpc As UAUADODB.Field
            Get
                Return _Banco_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Banco_rpc = Value
            End Set
        End Property
        Public Property NumTerminal_rpc As UAUADODB.Field
            Get
                Return _NumTerminal_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumTerminal_rpc = Value
            End Set
        End Property
        Public Property NSU_rpc As UAUADODB.Field
            Get
                Return _NSU_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NSU_rpc = Value
            End Set
        End Property
        Public Property NumReferencia_rpc As UAUADODB.Field
            Get
                Return _NumReferencia_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumReferencia_rpc = Value
            End Set
        End Property
        Public Property CodAutorizacao_rpc As UAUADODB.Field
            Get
                Return _CodAutorizacao_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodAutorizacao_rpc = Value
            End Set
        End Property
        Public Property ValorTaxaCartao_rpc As UAUADODB.Field
            Get
                Return _ValorTaxaCartao_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTaxaCartao_rpc = Value
            End Set
        End Property
        Public Property Modalidade_rpc As UAUADODB.Field
            Get
                Return _Modalidade_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Modalidade_rpc = Value
            End Set
        End Property
        Public Property TotalParcelas_rpc As UAUADODB.Field
            Get
                Return _TotalParcelas_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TotalParcelas_rpc = Value
            End Set
        End Property
        Public Property NumResumoVenda_rpc As UAUADODB.Field
            Get
                Return _NumResumoVenda_rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumResumoVenda_rpc = Value
            End Set
        End Property
        Public Property EntSai_Rpc As UAUADODB.Field
            Get
                Return _EntSai_Rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _EntSai_Rpc = Value
            End Set
        End Property
        Public Property NumEs_Rpc As UAUADODB.Field
            Get
                Return _NumEs_Rpc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumEs_Rpc = Value
            End Set
        End Property

        Private _NumReceb_rpc As UAUADODB.Field
        Private _Tipo_rpc As UAUADODB.Field
        Private _NumCont_rpc As UAUADODB.Field
        Private _Empresa_rpc As UAUADODB.Field
        Private _Conta_rpc As UAUADODB.Field
        Private _Banco_rpc As UAUADODB.Field
        Private _NumTerminal_rpc As UAUADODB.Field
        Private _NSU_rpc As UAUADODB.Field
        Private _NumReferencia_rpc As UAUADODB.Field
        Private _CodAutorizacao_rpc As UAUADODB.Field
        Private _ValorTaxaCartao_rpc As UAUADODB.Field
        Private _Modalidade_rpc As UAUADODB.Field
        Private _TotalParcelas_rpc As UAUADODB.Field
        Private _NumResumoVenda_rpc As UAUADODB.Field
        Private _EntSai_Rpc As UAUADODB.Field
        Private _NumEs_Rpc As UAUADODB.Field

    End Class

#Region "RecebePgtoCartaoColumnNames"
    ''' <summary>
    ''' Cache for ColumnNamesCOM. Dim at class level declares a private field.
    ''' </summary>
    Dim aoc As RecebePgtoCartaoColumnNames

    ''' <summary>
    ''' Creates the RecebePgtoCartaoColumnNames instance on the first call and returns that same
    ''' instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As RecebePgtoCartaoColumnNames
        If aoc Is Nothing Then
            aoc = New RecebePgtoCartaoColumnNames()
        End If
        Return aoc
    End Function

    ''' <summary>
    ''' The only class here marked ComClass; the other public nested classes carry
    ''' ComVisible(False). It exposes the column names to COM callers as read-only properties
    ''' returning the same strings as the ColumnNames constants.
    ''' </summary>
    <ComClass()> _
    Public Class RecebePgtoCartaoColumnNames

        Public ReadOnly Property NumReceb_rpc() As String
            Get
                Return "NumReceb_rpc"
            End Get
        End Property

        Public ReadOnly Property Tipo_rpc() As String
            Get
                Return "Tipo_rpc"
            End Get
        End Property

        Public ReadOnly Property NumCont_rpc() As String
            Get
                Return "NumCont_rpc"
            End Get
        End Property

        Public ReadOnly Property Empresa_rpc() As String
            Get
                Return "Empresa_rpc"
            End Get
        End Property

        Public ReadOnly Property Conta_rpc() As String
            Get
                Return "Conta_rpc"
            End Get
        End Property

        Public ReadOnly Property Banco_rpc() As String
            Get
                Return "Banco_rpc"
            End Get
        End Property

        Public ReadOnly Property NumTerminal_rpc() As String
            Get
                Return "NumTerminal_rpc"
            End Get
        End Property

        Public ReadOnly Property NSU_rpc() As String
            Get
                Return "NSU_rpc"
            End Get
        End Property

        Public ReadOnly Property NumReferencia_rpc() As String
            Get
                Return "NumReferencia_rpc"
            End Get
        End Property

        Public ReadOnly Property CodAutorizacao_rpc() As String
            Get
                Return "CodAutorizacao_rpc"
            End Get
        End Property

        Public ReadOnly Property ValorTaxaCartao_rpc() As String
            Get
                Return "ValorTaxaCartao_rpc"
            End Get
        End Property

        Public ReadOnly Property Modalidade_rpc() As String
            Get
                Return "Modalidade_rpc"
            End Get
        End Property

        Public ReadOnly Property TotalParcelas_rpc() As String
            Get
                Return "TotalParcelas_rpc"
            End Get
        End Property

        Public ReadOnly Property NumResumoVenda_rpc() As String
            Get
                Return "NumResumoVenda_rpc"
            End Get
        End Property

        Public ReadOnly Property EntSai_Rpc() As String
            Get
                Return "EntSai_Rpc"
            End Get
        End Property

        Public ReadOnly Property NumEs_Rpc() As String
            Get
                Return "NumEs_Rpc"
            End Get
        End Property

    End Class
#End Region

End Class
