' Maps the ListaPrecoReferencia table, keyed by the identity column NumLista_lpr, onto an entity
' with typed and text accessors for its 18 columns, all of which pass a per-column Field slot and
' the column name to GetField. Where, Aggregate and Joins hand out builders whose properties
' register parameters in the entity's Query on a column's first read, and their reset methods
' clear both the builder caches and the query lists. Insert, update and delete commands are built
' from one parameter order that puts the key last, and the insert binds by position. AddNew,
' Insert and Alter first pass a ListaPrecoReferenciaInfo through ValidaDadosNotNull. Delete
' removes the row in the database and then from the loaded recordset, and GetInfoData copies the
' current row back into a transfer object.
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Encapsulates the 'ListaPrecoReferencia' table
''' </summary>

Public MustInherit Class _ListaPrecoReferencia
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder over the entity's query. Each property here returns a WhereParameter that
    ''' is registered with the query the first time it is read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read creates and registers a new WhereParameter, compared with Equal.
        ''' Use the tear-off directly to put the same column in the filter more than once. The
        ''' WhereClause properties cache one parameter per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning WhereClause rather than the entity. Every getter below reaches
            ''' Query and QuerySource through _clause._entity, so the clause must already hold its
            ''' entity before any getter runs.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_lpr() As WhereParameter
                Get
                    ' The column text comes from ColumnNames, and Parameters.NumLista_lpr supplies
                    ' a new Int parameter of size 0. The operand is set to Equal at construction,
                    ' as in every getter of this class, so a filter on NumLista_lpr built here
                    ' starts as an equality test.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_lpr, Parameters.NumLista_lpr, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so just reading the property
                    ' adds a condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller receives the same instance that was just passed to
                    ' AddWhereParemeter. There is no separate handle for the registered condition,
                    ' so this return value is the only reference the caller gets to it.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_lpr() As WhereParameter
                Get
                    ' Nothing here checks whether a Descricao_lpr condition is already registered,
                    ' so two reads add two conditions. The cached Where.Descricao_lpr is the path
                    ' that keeps it to one; this getter is for the cases where a second condition
                    ' on the same column is wanted.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_lpr, Parameters.Descricao_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPgto_lpr() As WhereParameter
                Get
                    ' CondPgto_lpr uses a VarChar parameter of size 500, the same shape as
                    ' Descricao_lpr and TextoEmail_lpr, so the three getters differ only in the
                    ' column they name.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPgto_lpr, Parameters.CondPgto_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lpr() As WhereParameter
                Get
                    ' Status_lpr compares through a TinyInt parameter, so the value compared
                    ' against has the 0 to 255 range of the Byte property Status_lpr.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_lpr, Parameters.Status_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVal_lpr() As WhereParameter
                Get
                    ' DataVal_lpr is a DateTime parameter of size 0. With Equal, the compared
                    ' value has to match the stored date and time exactly, time part included, for
                    ' a row to pass.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVal_lpr, Parameters.DataVal_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lpr() As WhereParameter
                Get
                    ' DataAlt_lpr has the same DateTime shape as DataVal_lpr, so the two getters
                    ' differ only in the column name and the parameter they take.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_lpr, Parameters.DataAlt_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrsAlt_lpr() As WhereParameter
                Get
                    ' UrsAlt_lpr is a VarChar of size 8, one of the two short text parameters
                    ' together with UFEntrega_lpr.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UrsAlt_lpr, Parameters.UrsAlt_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_lpr() As WhereParameter
                Get
                    ' Anexos_lpr is one of the seven TinyInt columns. The getters for Status_lpr,
                    ' Tipo_lpr, ControlaEst_lpr, AcompEntrega_lpr, RegraDiasPgto_lpr and
                    ' AtualizarPrecoMeta_lpr have the same shape and differ only in the column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_lpr, Parameters.Anexos_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_lpr() As WhereParameter
                Get
                    ' Objeto_lpr uses a VarChar of size 150, between the short code columns and
                    ' the 500-character text columns.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Objeto_lpr, Parameters.Objeto_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_lpr() As WhereParameter
                Get
                    ' Tipo_lpr filters through a TinyInt parameter, like Status_lpr, and is also
                    ' one of the Byte columns that AddNew and GetInfoData copy without a null
                    ' check.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_lpr, Parameters.Tipo_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFEntrega_lpr() As WhereParameter
                Get
                    ' UFEntrega_lpr is the narrowest parameter in the table, a VarChar of size 5.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UFEntrega_lpr, Parameters.UFEntrega_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServFrete_lpr() As WhereParameter
                Get
                    ' CodServFrete_lpr uses a VarChar of size 10, so its compared value is limited
                    ' to ten characters by the parameter definition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServFrete_lpr, Parameters.CodServFrete_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_lpr() As WhereParameter
                Get
                    ' ControlaEst_lpr is a TinyInt parameter. On the entity it is nullable in
                    ' practice, since AddNew and GetInfoData both test it with IsColumnNull.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlaEst_lpr, Parameters.ControlaEst_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcompEntrega_lpr() As WhereParameter
                Get
                    ' AcompEntrega_lpr follows the same TinyInt pattern as ControlaEst_lpr, with
                    ' its own column name and parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AcompEntrega_lpr, Parameters.AcompEntrega_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_lpr() As WhereParameter
                Get
                    ' RegraDiasPgto_lpr is a TinyInt parameter, while DiasPagamento_lpr, the
                    ' getter after it, uses SmallInt. The two are easy to mix up when a filter on
                    ' payment days is added.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegraDiasPgto_lpr, Parameters.RegraDiasPgto_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasPagamento_lpr() As WhereParameter
                Get
                    ' DiasPagamento_lpr is the only SmallInt column, so its parameter differs in
                    ' type from the TinyInt getters around it, and its values follow the Short
                    ' property's range.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DiasPagamento_lpr, Parameters.DiasPagamento_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoEmail_lpr() As WhereParameter
                Get
                    ' TextoEmail_lpr, like Descricao_lpr and CondPgto_lpr, uses a VarChar of size
                    ' 500.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TextoEmail_lpr, Parameters.TextoEmail_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizarPrecoMeta_lpr() As WhereParameter
                Get
                    ' AtualizarPrecoMeta_lpr is the last column in ColumnNames. A new column needs
                    ' a getter here as well as in the aggregate and join tear-offs, plus a cache
                    ' slot and reset line in each clause.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtualizarPrecoMeta_lpr, Parameters.AtualizarPrecoMeta_lpr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never reassigned, so a tear-off stays bound to one
            ''' WhereClause and, through it, to one entity for its whole life.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so repeated reads of Where.NumLista_lpr return the same parameter instead of
        ''' adding another condition.
        ''' </summary>
        Public ReadOnly Property NumLista_lpr() As WhereParameter
            Get
                ' Nothing means this column has not been read since the clause was built or since
                ' WhereClauseReset ran. Only then does the tear-off create and register a
                ' condition; any other read reuses the slot.
                If _NumLista_lpr_W Is Nothing Then
                    ' The registration happens inside the tear-off getter, so the condition enters
                    ' the query during this first read, before the caller has set anything on the
                    ' returned parameter.
                    _NumLista_lpr_W = TearOff.NumLista_lpr
                End If
                ' After WhereClauseReset the slot is Nothing again, so the next read registers a
                ' new condition. A parameter object the caller kept from before the reset is no
                ' longer the one stored here.
                Return _NumLista_lpr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_lpr() As WhereParameter
            Get
                ' Each column has its own slot, so caching Descricao_lpr has no effect on whether
                ' the first read of another column registers a condition.
                If _Descricao_lpr_W Is Nothing Then
                    _Descricao_lpr_W = TearOff.Descricao_lpr
                End If
                Return _Descricao_lpr_W
            End Get
        End Property

        Public ReadOnly Property CondPgto_lpr() As WhereParameter
            Get
                ' CondPgto_lpr is cached the same way. A read through Where.TearOff.CondPgto_lpr
                ' bypasses this slot and adds a second CondPgto_lpr condition without updating the
                ' cache.
                If _CondPgto_lpr_W Is Nothing Then
                    _CondPgto_lpr_W = TearOff.CondPgto_lpr
                End If
                Return _CondPgto_lpr_W
            End Get
        End Property

        Public ReadOnly Property Status_lpr() As WhereParameter
            Get
                ' Conditions on Status_lpr and on Tipo_lpr read through this clause both stay
                ' registered. The cache only keeps the same column from being added twice through
                ' these properties.
                If _Status_lpr_W Is Nothing Then
                    _Status_lpr_W = TearOff.Status_lpr
                End If
                Return _Status_lpr_W
            End Get
        End Property

        Public ReadOnly Property DataVal_lpr() As WhereParameter
            Get
                ' The first read of DataVal_lpr registers one date condition. To compare that
                ' column twice, for example against two different dates, a second condition has to
                ' come from the tear-off.
                If _DataVal_lpr_W Is Nothing Then
                    _DataVal_lpr_W = TearOff.DataVal_lpr
                End If
                Return _DataVal_lpr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_lpr() As WhereParameter
            Get
                If _DataAlt_lpr_W Is Nothing Then
                    _DataAlt_lpr_W = TearOff.DataAlt_lpr
                End If
                Return _DataAlt_lpr_W
            End Get
        End Property

        Public ReadOnly Property UrsAlt_lpr() As WhereParameter
            Get
                ' UrsAlt_lpr follows the same lazy pattern. The parameter it caches is the VarChar
                ' 8 one created by the tear-off on that first read.
                If _UrsAlt_lpr_W Is Nothing Then
                    _UrsAlt_lpr_W = TearOff.UrsAlt_lpr
                End If
                Return _UrsAlt_lpr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_lpr() As WhereParameter
            Get
                If _Anexos_lpr_W Is Nothing Then
                    _Anexos_lpr_W = TearOff.Anexos_lpr
                End If
                Return _Anexos_lpr_W
            End Get
        End Property

        Public ReadOnly Property Objeto_lpr() As WhereParameter
            Get
                If _Objeto_lpr_W Is Nothing Then
                    _Objeto_lpr_W = TearOff.Objeto_lpr
                End If
                Return _Objeto_lpr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_lpr() As WhereParameter
            Get
                If _Tipo_lpr_W Is Nothing Then
                    _Tipo_lpr_W = TearOff.Tipo_lpr
                End If
                Return _Tipo_lpr_W
            End Get
        End Property

        Public ReadOnly Property UFEntrega_lpr() As WhereParameter
            Get
                ' UFEntrega_lpr is cached like the others. A reset clears the slot, but the column
                ' itself is not otherwise tracked by the clause.
                If _UFEntrega_lpr_W Is Nothing Then
                    _UFEntrega_lpr_W = TearOff.UFEntrega_lpr
                End If
                Return _UFEntrega_lpr_W
            End Get
        End Property

        Public ReadOnly Property CodServFrete_lpr() As WhereParameter
            Get
                If _CodServFrete_lpr_W Is Nothing Then
                    _CodServFrete_lpr_W = TearOff.CodServFrete_lpr
                End If
                Return _CodServFrete_lpr_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_lpr() As WhereParameter
            Get
                If _ControlaEst_lpr_W Is Nothing Then
                    _ControlaEst_lpr_W = TearOff.ControlaEst_lpr
                End If
                Return _ControlaEst_lpr_W
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_lpr() As WhereParameter
            Get
                If _AcompEntrega_lpr_W Is Nothing Then
                    _AcompEntrega_lpr_W = TearOff.AcompEntrega_lpr
                End If
                Return _AcompEntrega_lpr_W
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_lpr() As WhereParameter
            Get
                If _RegraDiasPgto_lpr_W Is Nothing Then
                    _RegraDiasPgto_lpr_W = TearOff.RegraDiasPgto_lpr
                End If
                Return _RegraDiasPgto_lpr_W
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_lpr() As WhereParameter
            Get
                ' DiasPagamento_lpr caches a SmallInt parameter, so the cached object keeps the
                ' SmallInt type for as long as it stays in the slot.
                If _DiasPagamento_lpr_W Is Nothing Then
                    _DiasPagamento_lpr_W = TearOff.DiasPagamento_lpr
                End If
                Return _DiasPagamento_lpr_W
            End Get
        End Property

        Public ReadOnly Property TextoEmail_lpr() As WhereParameter
            Get
                If _TextoEmail_lpr_W Is Nothing Then
                    _TextoEmail_lpr_W = TearOff.TextoEmail_lpr
                End If
                Return _TextoEmail_lpr_W
            End Get
        End Property

        Public ReadOnly Property AtualizarPrecoMeta_lpr() As WhereParameter
            Get
                ' The last cached column. All 18 properties follow the same check, fetch and
                ' return sequence, so changing one pattern means changing all of them.
                If _AtualizarPrecoMeta_lpr_W Is Nothing Then
                    _AtualizarPrecoMeta_lpr_W = TearOff.AtualizarPrecoMeta_lpr
                End If
                Return _AtualizarPrecoMeta_lpr_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, each starting as Nothing. A new column also needs a property
        ''' above and a line in WhereClauseReset, or its slot survives a reset and keeps pointing at
        ''' a parameter that was flushed.
        ''' </summary>
        Private _NumLista_lpr_W As WhereParameter = Nothing
        Private _Descricao_lpr_W As WhereParameter = Nothing
        Private _CondPgto_lpr_W As WhereParameter = Nothing
        Private _Status_lpr_W As WhereParameter = Nothing
        Private _DataVal_lpr_W As WhereParameter = Nothing
        Private _DataAlt_lpr_W As WhereParameter = Nothing
        Private _UrsAlt_lpr_W As WhereParameter = Nothing
        Private _Anexos_lpr_W As WhereParameter = Nothing
        Private _Objeto_lpr_W As WhereParameter = Nothing
        Private _Tipo_lpr_W As WhereParameter = Nothing
        Private _UFEntrega_lpr_W As WhereParameter = Nothing
        Private _CodServFrete_lpr_W As WhereParameter = Nothing
        Private _ControlaEst_lpr_W As WhereParameter = Nothing
        Private _AcompEntrega_lpr_W As WhereParameter = Nothing
        Private _RegraDiasPgto_lpr_W As WhereParameter = Nothing
        Private _DiasPagamento_lpr_W As WhereParameter = Nothing
        Private _TextoEmail_lpr_W As WhereParameter = Nothing
        Private _AtualizarPrecoMeta_lpr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's where list together. Clearing only the
        ''' cache would leave conditions in the query that no property can reach again. Clearing
        ''' only the query would leave cached parameters that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Setting a slot to Nothing makes the next read of that column go back to the tear-off
            ' and register a fresh condition.
            _NumLista_lpr_W = Nothing
            _Descricao_lpr_W = Nothing
            _CondPgto_lpr_W = Nothing
            _Status_lpr_W = Nothing
            _DataVal_lpr_W = Nothing
            _DataAlt_lpr_W = Nothing
            _UrsAlt_lpr_W = Nothing
            _Anexos_lpr_W = Nothing
            _Objeto_lpr_W = Nothing
            _Tipo_lpr_W = Nothing
            _UFEntrega_lpr_W = Nothing
            _CodServFrete_lpr_W = Nothing
            _ControlaEst_lpr_W = Nothing
            _AcompEntrega_lpr_W = Nothing
            _RegraDiasPgto_lpr_W = Nothing
            _DiasPagamento_lpr_W = Nothing
            _TextoEmail_lpr_W = Nothing
            _AtualizarPrecoMeta_lpr_W = Nothing
            ' The flush goes through the entity stored at construction, so it acts on the same
            ' Query the properties registered into. Tear-off reads register into that same Query,
            ' so what this flush removes covers them as well as the cached ones.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Holds the entity whose Query and QuerySource every registered parameter uses.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Every registration uses this entity's Query and QuerySource. Passing a different
            ' entity would send every condition to that entity's query instead.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Stays Nothing until TearOff is first read, so a clause that is never filtered never
        ''' creates one.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        ''' <summary>
        ''' Built on first use and then reused, so all tear-off reads go to the same clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Built on the first read only. Later reads reuse it, so every tear-off getter
                ' works against this one clause.
                If _tearOff Is Nothing Then
                    ' Passing Me lets the tear-off reach this clause's _entity, so tear-off reads
                    ' and cached reads register in the same query.
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Assigned only in the constructor and read by the tear-off getters and WhereClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class


    ''' <summary>
    ''' Same pattern as WhereClause, but for aggregate parameters registered through
    ''' AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property read creates and registers a new aggregate parameter. The local named
        ''' where holds an aggregate, not a filter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the AggregateClause, whose _entity supplies the Query that receives each
            ''' aggregate.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumLista_lpr() As AggregateParameter
                Get
                    ' Uses the same column and parameter pair as the where tear-off, but no
                    ' operand is passed: the AggregateParameter takes only the column and the
                    ' parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_lpr, Parameters.NumLista_lpr)
                    ' Registration happens in the getter, so reading the property is enough to
                    ' add the aggregate to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Unlike AddWhereParemeter, AddAggregateParameter is called without
                    ' QuerySource, so nothing in this call names the table the aggregate belongs
                    ' to.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_lpr() As AggregateParameter
                Get
                    ' Each read creates another aggregate on Descricao_lpr. The cached
                    ' Aggregate.Descricao_lpr gives one per column, and this getter is for adding
                    ' the same column again.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_lpr, Parameters.Descricao_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPgto_lpr() As AggregateParameter
                Get
                    ' CondPgto_lpr aggregates through a VarChar 500 parameter, the same one used
                    ' for filtering that column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPgto_lpr, Parameters.CondPgto_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lpr() As AggregateParameter
                Get
                    ' Status_lpr is a TinyInt column, so an aggregate over it works on values in
                    ' the 0 to 255 range.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_lpr, Parameters.Status_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVal_lpr() As AggregateParameter
                Get
                    ' DataVal_lpr aggregates through a DateTime parameter, the same shape as
                    ' DataAlt_lpr below.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVal_lpr, Parameters.DataVal_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_lpr, Parameters.DataAlt_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrsAlt_lpr() As AggregateParameter
                Get
                    ' UrsAlt_lpr is aggregated through its VarChar 8 parameter.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UrsAlt_lpr, Parameters.UrsAlt_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_lpr, Parameters.Anexos_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Objeto_lpr, Parameters.Objeto_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_lpr, Parameters.Tipo_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFEntrega_lpr() As AggregateParameter
                Get
                    ' UFEntrega_lpr, the VarChar 5 column, follows the same register-on-read
                    ' pattern as every other getter here.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UFEntrega_lpr, Parameters.UFEntrega_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServFrete_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServFrete_lpr, Parameters.CodServFrete_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlaEst_lpr, Parameters.ControlaEst_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcompEntrega_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AcompEntrega_lpr, Parameters.AcompEntrega_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RegraDiasPgto_lpr, Parameters.RegraDiasPgto_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasPagamento_lpr() As AggregateParameter
                Get
                    ' DiasPagamento_lpr is the only SmallInt column among the aggregates.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DiasPagamento_lpr, Parameters.DiasPagamento_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoEmail_lpr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TextoEmail_lpr, Parameters.TextoEmail_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizarPrecoMeta_lpr() As AggregateParameter
                Get
                    ' The last aggregate tear-off. Each of the 18 getters registers on every read,
                    ' so a loop over these properties adds 18 aggregates each time it runs.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtualizarPrecoMeta_lpr, Parameters.AtualizarPrecoMeta_lpr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Bound for life to the clause passed to the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached, so repeated reads of Aggregate.NumLista_lpr do not add the same aggregate
        ''' twice.
        ''' </summary>
        Public ReadOnly Property NumLista_lpr() As AggregateParameter
            Get
                ' A slot is Nothing until its first read or until AggregateClauseReset. Only in
                ' that state is a new aggregate created and registered.
                If _NumLista_lpr_W Is Nothing Then
                    ' The tear-off registers during this assignment, so the aggregate is part of
                    ' the query from the first read onward.
                    _NumLista_lpr_W = TearOff.NumLista_lpr
                End If
                ' Later reads return the stored aggregate, so reading Aggregate.NumLista_lpr in
                ' several places configures one aggregate rather than several.
                Return _NumLista_lpr_W
            End Get
        End Property

        Public ReadOnly Property Descricao_lpr() As AggregateParameter
            Get
                ' Descricao_lpr uses its own slot, so caching it does not affect any other
                ' column's first read.
                If _Descricao_lpr_W Is Nothing Then
                    _Descricao_lpr_W = TearOff.Descricao_lpr
                End If
                Return _Descricao_lpr_W
            End Get
        End Property

        Public ReadOnly Property CondPgto_lpr() As AggregateParameter
            Get
                If _CondPgto_lpr_W Is Nothing Then
                    _CondPgto_lpr_W = TearOff.CondPgto_lpr
                End If
                Return _CondPgto_lpr_W
            End Get
        End Property

        Public ReadOnly Property Status_lpr() As AggregateParameter
            Get
                If _Status_lpr_W Is Nothing Then
                    _Status_lpr_W = TearOff.Status_lpr
                End If
                Return _Status_lpr_W
            End Get
        End Property

        Public ReadOnly Property DataVal_lpr() As AggregateParameter
            Get
                If _DataVal_lpr_W Is Nothing Then
                    _DataVal_lpr_W = TearOff.DataVal_lpr
                End If
                Return _DataVal_lpr_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_lpr() As AggregateParameter
            Get
                If _DataAlt_lpr_W Is Nothing Then
                    _DataAlt_lpr_W = TearOff.DataAlt_lpr
                End If
                Return _DataAlt_lpr_W
            End Get
        End Property

        Public ReadOnly Property UrsAlt_lpr() As AggregateParameter
            Get
                If _UrsAlt_lpr_W Is Nothing Then
                    _UrsAlt_lpr_W = TearOff.UrsAlt_lpr
                End If
                Return _UrsAlt_lpr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_lpr() As AggregateParameter
            Get
                If _Anexos_lpr_W Is Nothing Then
                    _Anexos_lpr_W = TearOff.Anexos_lpr
                End If
                Return _Anexos_lpr_W
            End Get
        End Property

        Public ReadOnly Property Objeto_lpr() As AggregateParameter
            Get
                If _Objeto_lpr_W Is Nothing Then
                    _Objeto_lpr_W = TearOff.Objeto_lpr
                End If
                Return _Objeto_lpr_W
            End Get
        End Property

        Public ReadOnly Property Tipo_lpr() As AggregateParameter
            Get
                If _Tipo_lpr_W Is Nothing Then
                    _Tipo_lpr_W = TearOff.Tipo_lpr
                End If
                Return _Tipo_lpr_W
            End Get
        End Property

        Public ReadOnly Property UFEntrega_lpr() As AggregateParameter
            Get
                If _UFEntrega_lpr_W Is Nothing Then
                    _UFEntrega_lpr_W = TearOff.UFEntrega_lpr
                End If
                Return _UFEntrega_lpr_W
            End Get
        End Property

        Public ReadOnly Property CodServFrete_lpr() As AggregateParameter
            Get
                If _CodServFrete_lpr_W Is Nothing Then
                    _CodServFrete_lpr_W = TearOff.CodServFrete_lpr
                End If
                Return _CodServFrete_lpr_W
            End Get
        End Property

        Public ReadOnly Property ControlaEst_lpr() As AggregateParameter
            Get
                If _ControlaEst_lpr_W Is Nothing Then
                    _ControlaEst_lpr_W = TearOff.ControlaEst_lpr
                End If
                Return _ControlaEst_lpr_W
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_lpr() As AggregateParameter
            Get
                If _AcompEntrega_lpr_W Is Nothing Then
                    _AcompEntrega_lpr_W = TearOff.AcompEntrega_lpr
                End If
                Return _AcompEntrega_lpr_W
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_lpr() As AggregateParameter
            Get
                If _RegraDiasPgto_lpr_W Is Nothing Then
                    _RegraDiasPgto_lpr_W = TearOff.RegraDiasPgto_lpr
                End If
                Return _RegraDiasPgto_lpr_W
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_lpr() As AggregateParameter
            Get
                If _DiasPagamento_lpr_W Is Nothing Then
                    _DiasPagamento_lpr_W = TearOff.DiasPagamento_lpr
                End If
                Return _DiasPagamento_lpr_W
            End Get
        End Property

        Public ReadOnly Property TextoEmail_lpr() As AggregateParameter
            Get
                If _TextoEmail_lpr_W Is Nothing Then
                    _TextoEmail_lpr_W = TearOff.TextoEmail_lpr
                End If
                Return _TextoEmail_lpr_W
            End Get
        End Property

        Public ReadOnly Property AtualizarPrecoMeta_lpr() As AggregateParameter
            Get
                If _AtualizarPrecoMeta_lpr_W Is Nothing Then
                    _AtualizarPrecoMeta_lpr_W = TearOff.AtualizarPrecoMeta_lpr
                End If
                Return _AtualizarPrecoMeta_lpr_W
            End Get
        End Property

        ''' <summary>
        ''' These slots share names with the WhereClause slots but are separate fields on a separate
        ''' object. Resetting one clause leaves the other clause's cache intact.
        ''' </summary>
        Private _NumLista_lpr_W As AggregateParameter = Nothing
        Private _Descricao_lpr_W As AggregateParameter = Nothing
        Private _CondPgto_lpr_W As AggregateParameter = Nothing
        Private _Status_lpr_W As AggregateParameter = Nothing
        Private _DataVal_lpr_W As AggregateParameter = Nothing
        Private _DataAlt_lpr_W As AggregateParameter = Nothing
        Private _UrsAlt_lpr_W As AggregateParameter = Nothing
        Private _Anexos_lpr_W As AggregateParameter = Nothing
        Private _Objeto_lpr_W As AggregateParameter = Nothing
        Private _Tipo_lpr_W As AggregateParameter = Nothing
        Private _UFEntrega_lpr_W As AggregateParameter = Nothing
        Private _CodServFrete_lpr_W As AggregateParameter = Nothing
        Private _ControlaEst_lpr_W As AggregateParameter = Nothing
        Private _AcompEntrega_lpr_W As AggregateParameter = Nothing
        Private _RegraDiasPgto_lpr_W As AggregateParameter = Nothing
        Private _DiasPagamento_lpr_W As AggregateParameter = Nothing
        Private _TextoEmail_lpr_W As AggregateParameter = Nothing
        Private _AtualizarPrecoMeta_lpr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Each cleared slot makes the next read of that column register a new aggregate.
            _NumLista_lpr_W = Nothing
            _Descricao_lpr_W = Nothing
            _CondPgto_lpr_W = Nothing
            _Status_lpr_W = Nothing
            _DataVal_lpr_W = Nothing
            _DataAlt_lpr_W = Nothing
            _UrsAlt_lpr_W = Nothing
            _Anexos_lpr_W = Nothing
            _Objeto_lpr_W = Nothing
            _Tipo_lpr_W = Nothing
            _UFEntrega_lpr_W = Nothing
            _CodServFrete_lpr_W = Nothing
            _ControlaEst_lpr_W = Nothing
            _AcompEntrega_lpr_W = Nothing
            _RegraDiasPgto_lpr_W = Nothing
            _DiasPagamento_lpr_W = Nothing
            _TextoEmail_lpr_W = Nothing
            _AtualizarPrecoMeta_lpr_W = Nothing
            ' The aggregate list is flushed, not the where list, so filters set through Where
            ' survive an aggregate reset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Same entity binding as WhereClause; the Aggregate property passes its owning entity
        ''' here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built once and reused, so every aggregate tear-off read goes through one object
                ' bound to this clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Assigned only in the constructor and used by the tear-off and AggregateClauseReset.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from Joins. Conditions are stored in the JoinParameter, keyed by
    ''' column text, so wrappers created at different times for the same join share them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "JoinClause TearOff's"

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one first looks for an existing
        ''' condition by column name. Repeated reads return the same JoinCondition rather than
        ''' adding a duplicate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter


            ''' <summary>
            ''' Holds the JoinParameter itself rather than the JoinClause. ContainsKey and
            ''' AddJoinCondition therefore work on the store that every JoinClause wrapper for this
            ''' join sees.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumLista_lpr() As JoinCondition
                Get
                    ' Filled by one of the two branches below, either the stored condition or a
                    ' newly added one.
                    Dim where As JoinCondition
                    ' The key is the bare column name. AddJoinCondition uses the same text
                    ' when FromJoinClause is Nothing, so a condition for a column is found
                    ' whichever way it was added.
                    If Me._clause.JoinConditions.ContainsKey("NumLista_lpr") Then
                        ' A condition found here is returned whatever its operand or table
                        ' argument, including one added earlier through
                        ' JoinClause.AddJoinCondition with the same bare key.
                        where = Me._clause.JoinConditions("NumLista_lpr")
                    Else
                        ' Conditions made here are tied to the ListaPrecoReferencia table by
                        ' name and use Equal.
                        where = New JoinCondition("NumLista_lpr", Parameters.NumLista_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        ' The new condition is handed to the JoinParameter through its own
                        ' AddJoinCondition, not through the JoinClause method of that name.
                        Me._clause.AddJoinCondition(where)
                    End If
                    ' Both branches return a condition object, so the caller can use the result
                    ' the same way whether it was found or made.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_lpr") Then
                        where = Me._clause.JoinConditions("Descricao_lpr")
                    Else
                        ' Descricao_lpr, like every other column here, is created with Equal and
                        ' the table name "ListaPrecoReferencia"; only the key string and the
                        ' parameter change between getters.
                        where = New JoinCondition("Descricao_lpr", Parameters.Descricao_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CondPgto_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CondPgto_lpr") Then
                        where = Me._clause.JoinConditions("CondPgto_lpr")
                    Else
                        where = New JoinCondition("CondPgto_lpr", Parameters.CondPgto_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Status_lpr") Then
                        where = Me._clause.JoinConditions("Status_lpr")
                    Else
                        ' Status_lpr joins through a TinyInt parameter, like the other Byte
                        ' columns.
                        where = New JoinCondition("Status_lpr", Parameters.Status_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVal_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataVal_lpr") Then
                        where = Me._clause.JoinConditions("DataVal_lpr")
                    Else
                        ' DataVal_lpr joins on a DateTime parameter. With Equal, the two sides
                        ' match only when both date and time are the same.
                        where = New JoinCondition("DataVal_lpr", Parameters.DataVal_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataAlt_lpr") Then
                        where = Me._clause.JoinConditions("DataAlt_lpr")
                    Else
                        where = New JoinCondition("DataAlt_lpr", Parameters.DataAlt_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UrsAlt_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UrsAlt_lpr") Then
                        where = Me._clause.JoinConditions("UrsAlt_lpr")
                    Else
                        where = New JoinCondition("UrsAlt_lpr", Parameters.UrsAlt_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Anexos_lpr") Then
                        where = Me._clause.JoinConditions("Anexos_lpr")
                    Else
                        ' Anexos_lpr follows the same lookup-then-create rule. A second read
                        ' through any wrapper finds the existing entry instead of adding another.
                        where = New JoinCondition("Anexos_lpr", Parameters.Anexos_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Objeto_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Objeto_lpr") Then
                        where = Me._clause.JoinConditions("Objeto_lpr")
                    Else
                        where = New JoinCondition("Objeto_lpr", Parameters.Objeto_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_lpr") Then
                        where = Me._clause.JoinConditions("Tipo_lpr")
                    Else
                        where = New JoinCondition("Tipo_lpr", Parameters.Tipo_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFEntrega_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UFEntrega_lpr") Then
                        where = Me._clause.JoinConditions("UFEntrega_lpr")
                    Else
                        ' UFEntrega_lpr uses its VarChar 5 parameter for the join condition.
                        where = New JoinCondition("UFEntrega_lpr", Parameters.UFEntrega_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodServFrete_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodServFrete_lpr") Then
                        where = Me._clause.JoinConditions("CodServFrete_lpr")
                    Else
                        where = New JoinCondition("CodServFrete_lpr", Parameters.CodServFrete_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ControlaEst_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ControlaEst_lpr") Then
                        where = Me._clause.JoinConditions("ControlaEst_lpr")
                    Else
                        where = New JoinCondition("ControlaEst_lpr", Parameters.ControlaEst_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AcompEntrega_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AcompEntrega_lpr") Then
                        where = Me._clause.JoinConditions("AcompEntrega_lpr")
                    Else
                        where = New JoinCondition("AcompEntrega_lpr", Parameters.AcompEntrega_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property RegraDiasPgto_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("RegraDiasPgto_lpr") Then
                        where = Me._clause.JoinConditions("RegraDiasPgto_lpr")
                    Else
                        where = New JoinCondition("RegraDiasPgto_lpr", Parameters.RegraDiasPgto_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasPagamento_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DiasPagamento_lpr") Then
                        where = Me._clause.JoinConditions("DiasPagamento_lpr")
                    Else
                        ' DiasPagamento_lpr is the only SmallInt column taking part in joins.
                        where = New JoinCondition("DiasPagamento_lpr", Parameters.DiasPagamento_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TextoEmail_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TextoEmail_lpr") Then
                        where = Me._clause.JoinConditions("TextoEmail_lpr")
                    Else
                        where = New JoinCondition("TextoEmail_lpr", Parameters.TextoEmail_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtualizarPrecoMeta_lpr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("AtualizarPrecoMeta_lpr") Then
                        where = Me._clause.JoinConditions("AtualizarPrecoMeta_lpr")
                    Else
                        ' The last join tear-off. Every getter uses its column name both as the
                        ' lookup key and as the first constructor argument, so the two must be
                        ' changed together.
                        where = New JoinCondition("AtualizarPrecoMeta_lpr", Parameters.AtualizarPrecoMeta_lpr, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferencia")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set only by the constructor. This is the shared JoinParameter, not the JoinClause
            ''' wrapper.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

#End Region

        ''' <summary>
        ''' Keeps only the JoinParameter, so all state this wrapper sees lives there.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Result columns are taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The name is passed through unchanged; nothing here checks it against ColumnNames.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears only the result columns taken from the joined table. Join conditions stay in
            ' place.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears the shared dictionary, which affects every wrapper of this join. The
        ''' cached _J fields of this wrapper are set back to Nothing, so its properties
        ''' register new conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is cleared before this wrapper's slots, so none of its cached
            ' conditions outlives the entry it came from. Other wrappers of the same join keep
            ' their own cached slots, which can still hold conditions that are no longer in the
            ' dictionary.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumLista_lpr_J = Nothing
            Me._Descricao_lpr_J = Nothing
            Me._CondPgto_lpr_J = Nothing
            Me._Status_lpr_J = Nothing
            Me._DataVal_lpr_J = Nothing
            Me._DataAlt_lpr_J = Nothing
            Me._UrsAlt_lpr_J = Nothing
            Me._Anexos_lpr_J = Nothing
            Me._Objeto_lpr_J = Nothing
            Me._Tipo_lpr_J = Nothing
            Me._UFEntrega_lpr_J = Nothing
            Me._CodServFrete_lpr_J = Nothing
            Me._ControlaEst_lpr_J = Nothing
            Me._AcompEntrega_lpr_J = Nothing
            Me._RegraDiasPgto_lpr_J = Nothing
            Me._DiasPagamento_lpr_J = Nothing
            Me._TextoEmail_lpr_J = Nothing
            Me._AtualizarPrecoMeta_lpr_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition for ColumnParameter. The key is the bare column name when
        ''' FromJoinClause is Nothing, or the other join's alias and the column in brackets when a
        ''' JoinClause is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                            ByVal ColumnParameter As Parameter, _
                            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim where As JoinCondition
            ' Holds both the dictionary key and the column text given to a new JoinCondition, so
            ' the two always agree.
            Dim _colu As String

            ' Chooses the key form. Without another join, the key matches what the tear-off
            ' properties use for the same column.
            If FromJoinClause Is Nothing Then
                ' For example, a parameter named @Status_lpr gives the key Status_lpr, the same
                ' key the Status_lpr tear-off looks up.
                _colu = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, with a joined alias T2, @Status_lpr gives [T2].[Status_lpr]. That
                ' differs from the bare key, so both conditions can exist side by side for one
                ' column.
                _colu = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' If a condition with the same text already exists, it is returned unchanged, so
            ' the Operand passed on a later call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(_colu) Then
                ' A repeat call returns the stored object, so two calls with the same column and
                ' join give back one condition.
                where = Me._joinparameter.JoinConditions(_colu)
            Else
                ' Unlike the tear-off, this passes Nothing as the last argument instead of
                ' "ListaPrecoReferencia", and uses the caller's operand instead of a fixed Equal.
                where = New JoinCondition(_colu, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            End If

            ' The returned condition is the one held by the JoinParameter, whether it was found or
            ' made in this call.
            Return where
        End Function

        ''' <summary>
        ''' Cached per wrapper. Because the tear-off looks up the shared dictionary, a new
        ''' wrapper still gets the same condition object.
        ''' </summary>
        Public ReadOnly Property NumLista_lpr() As JoinCondition
            Get
                ' A Nothing slot sends the read to the tear-off, which checks the shared
                ' dictionary before creating anything.
                If _NumLista_lpr_J Is Nothing Then
                    ' If another wrapper already added this column, the tear-off finds it, so the
                    ' slot gets the existing condition rather than a new one.
                    _NumLista_lpr_J = TearOff.NumLista_lpr
                End If
                Return _NumLista_lpr_J
            End Get
        End Property

        Public ReadOnly Property Descricao_lpr() As JoinCondition
            Get
                If _Descricao_lpr_J Is Nothing Then
                    _Descricao_lpr_J = TearOff.Descricao_lpr
                End If
                Return _Descricao_lpr_J
            End Get
        End Property

        Public ReadOnly Property CondPgto_lpr() As JoinCondition
            Get
                If _CondPgto_lpr_J Is Nothing Then
                    _CondPgto_lpr_J = TearOff.CondPgto_lpr
                End If
                Return _CondPgto_lpr_J
            End Get
        End Property

        Public ReadOnly Property Status_lpr() As JoinCondition
            Get
                If _Status_lpr_J Is Nothing Then
                    _Status_lpr_J = TearOff.Status_lpr
                End If
                Return _Status_lpr_J
            End Get
        End Property

        Public ReadOnly Property DataVal_lpr() As JoinCondition
            Get
                If _DataVal_lpr_J Is Nothing Then
                    _DataVal_lpr_J = TearOff.DataVal_lpr
                End If
                Return _DataVal_lpr_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_lpr() As JoinCondition
            Get
                If _DataAlt_lpr_J Is Nothing Then
                    _DataAlt_lpr_J = TearOff.DataAlt_lpr
                End If
                Return _DataAlt_lpr_J
            End Get
        End Property

        Public ReadOnly Property UrsAlt_lpr() As JoinCondition
            Get
                If _UrsAlt_lpr_J Is Nothing Then
                    _UrsAlt_lpr_J = TearOff.UrsAlt_lpr
                End If
                Return _UrsAlt_lpr_J
            End Get
        End Property

        Public ReadOnly Property Anexos_lpr() As JoinCondition
            Get
                If _Anexos_lpr_J Is Nothing Then
                    _Anexos_lpr_J = TearOff.Anexos_lpr
                End If
                Return _Anexos_lpr_J
            End Get
        End Property

        Public ReadOnly Property Objeto_lpr() As JoinCondition
            Get
                If _Objeto_lpr_J Is Nothing Then
                    _Objeto_lpr_J = TearOff.Objeto_lpr
                End If
                Return _Objeto_lpr_J
            End Get
        End Property

        Public ReadOnly Property Tipo_lpr() As JoinCondition
            Get
                If _Tipo_lpr_J Is Nothing Then
                    _Tipo_lpr_J = TearOff.Tipo_lpr
                End If
                Return _Tipo_lpr_J
            End Get
        End Property

        Public ReadOnly Property UFEntrega_lpr() As JoinCondition
            Get
                If _UFEntrega_lpr_J Is Nothing Then
                    _UFEntrega_lpr_J = TearOff.UFEntrega_lpr
                End If
                Return _UFEntrega_lpr_J
            End Get
        End Property

        Public ReadOnly Property CodServFrete_lpr() As JoinCondition
            Get
                If _CodServFrete_lpr_J Is Nothing Then
                    _CodServFrete_lpr_J = TearOff.CodServFrete_lpr
                End If
                Return _CodServFrete_lpr_J
            End Get
        End Property

        Public ReadOnly Property ControlaEst_lpr() As JoinCondition
            Get
                If _ControlaEst_lpr_J Is Nothing Then
                    _ControlaEst_lpr_J = TearOff.ControlaEst_lpr
                End If
                Return _ControlaEst_lpr_J
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_lpr() As JoinCondition
            Get
                If _AcompEntrega_lpr_J Is Nothing Then
                    _AcompEntrega_lpr_J = TearOff.AcompEntrega_lpr
                End If
                Return _AcompEntrega_lpr_J
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_lpr() As JoinCondition
            Get
                If _RegraDiasPgto_lpr_J Is Nothing Then
                    _RegraDiasPgto_lpr_J = TearOff.RegraDiasPgto_lpr
                End If
                Return _RegraDiasPgto_lpr_J
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_lpr() As JoinCondition
            Get
                If _DiasPagamento_lpr_J Is Nothing Then
                    _DiasPagamento_lpr_J = TearOff.DiasPagamento_lpr
                End If
                Return _DiasPagamento_lpr_J
            End Get
        End Property

        Public ReadOnly Property TextoEmail_lpr() As JoinCondition
            Get
                If _TextoEmail_lpr_J Is Nothing Then
                    _TextoEmail_lpr_J = TearOff.TextoEmail_lpr
                End If
                Return _TextoEmail_lpr_J
            End Get
        End Property

        Public ReadOnly Property AtualizarPrecoMeta_lpr() As JoinCondition
            Get
                If _AtualizarPrecoMeta_lpr_J Is Nothing Then
                    _AtualizarPrecoMeta_lpr_J = TearOff.AtualizarPrecoMeta_lpr
                End If
                Return _AtualizarPrecoMeta_lpr_J
            End Get
        End Property

        ''' <summary>
        ''' A per-wrapper cache. Since JoinsProxy builds a new wrapper on every indexer access,
        ''' these slots start as Nothing on each Joins(alias) read.
        ''' </summary>
        Private _NumLista_lpr_J As JoinCondition = Nothing
        Private _Descricao_lpr_J As JoinCondition = Nothing
        Private _CondPgto_lpr_J As JoinCondition = Nothing
        Private _Status_lpr_J As JoinCondition = Nothing
        Private _DataVal_lpr_J As JoinCondition = Nothing
        Private _DataAlt_lpr_J As JoinCondition = Nothing
        Private _UrsAlt_lpr_J As JoinCondition = Nothing
        Private _Anexos_lpr_J As JoinCondition = Nothing
        Private _Objeto_lpr_J As JoinCondition = Nothing
        Private _Tipo_lpr_J As JoinCondition = Nothing
        Private _UFEntrega_lpr_J As JoinCondition = Nothing
        Private _CodServFrete_lpr_J As JoinCondition = Nothing
        Private _ControlaEst_lpr_J As JoinCondition = Nothing
        Private _AcompEntrega_lpr_J As JoinCondition = Nothing
        Private _RegraDiasPgto_lpr_J As JoinCondition = Nothing
        Private _DiasPagamento_lpr_J As JoinCondition = Nothing
        Private _TextoEmail_lpr_J As JoinCondition = Nothing
        Private _AtualizarPrecoMeta_lpr_J As JoinCondition = Nothing

        ''' <summary>
        ''' The only state shared with other wrappers: conditions and result columns live in this
        ''' object.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built once per wrapper, so repeated tear-off reads through this wrapper use one
                ' object.
                If _tearOff Is Nothing Then
                    ' The tear-off is built over the JoinParameter rather than over this
                    ' wrapper, which is why its lookups are shared across wrappers.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


    End Class

    ''' <summary>
    ''' The indexer wraps the stored JoinParameter in a new JoinClause on every access. Cached
    ''' _J fields last only as long as that wrapper, while the conditions themselves stay in the
    ''' JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Keyed by the alias under which the join was added to the list.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An unknown alias returns Nothing rather than throwing, so callers must check
                ' before use.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is made on each access. To keep one wrapper's cached
                    ' conditions and tear-off, hold the returned JoinClause in a local instead of
                    ' indexing again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Reading any member on this result raises a NullReferenceException, so a
                    ' mistyped alias shows up at the first member access.
                    Return Nothing
                End If
            End Get

        End Property
    End Class

#End Region


#Region "MyFields"

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Only stores and returns the Field reference. The slot starts as Nothing, and what fills
        ''' it is decided by GetField, which receives it together with the column name.
        ''' </summary>
        Public Property NumLista_lpr() As Field
            Get
                Return Me._NumLista_lpr
            End Get
            Set
                Me._NumLista_lpr = Value
            End Set
        End Property
        ''' <summary>
        ''' Backing slot for NumLista_lpr, reached by both the typed property and s_NumLista_lpr
        ''' through the entity's fields instance.
        ''' </summary>
        Private _NumLista_lpr As Field

        Public Property Descricao_lpr() As Field
            Get
                Return Me._Descricao_lpr
            End Get
            Set
                Me._Descricao_lpr = Value
            End Set
        End Property
        Private _Descricao_lpr As Field

        Public Property CondPgto_lpr() As Field
            Get
                Return Me._CondPgto_lpr
            End Get
            Set
                Me._CondPgto_lpr = Value
            End Set
        End Property
        Private _CondPgto_lpr As Field

        Public Property Status_lpr() As Field
            Get
                Return Me._Status_lpr
            End Get
            Set
                Me._Status_lpr = Value
            End Set
        End Property
        Private _Status_lpr As Field

        Public Property DataVal_lpr() As Field
            Get
                Return Me._DataVal_lpr
            End Get
            Set
                Me._DataVal_lpr = Value
            End Set
        End Property
        Private _DataVal_lpr As Field

        Public Property DataAlt_lpr() As Field
            Get
                Return Me._DataAlt_lpr
            End Get
            Set
                Me._DataAlt_lpr = Value
            End Set
        End Property
        Private _DataAlt_lpr As Field

        Public Property UrsAlt_lpr() As Field
            Get
                Return Me._UrsAlt_lpr
            End Get
            Set
                Me._UrsAlt_lpr = Value
            End Set
        End Property
        Private _UrsAlt_lpr As Field

        Public Property Anexos_lpr() As Field
            Get
                Return Me._Anexos_lpr
            End Get
            Set
                Me._Anexos_lpr = Value
            End Set
        End Property
        Private _Anexos_lpr As Field

        Public Property Objeto_lpr() As Field
            Get
                Return Me._Objeto_lpr
            End Get
            Set
                Me._Objeto_lpr = Value
            End Set
        End Property
        Private _Objeto_lpr As Field

        Public Property Tipo_lpr() As Field
            Get
                Return Me._Tipo_lpr
            End Get
            Set
                Me._Tipo_lpr = Value
            End Set
        End Property
        Private _Tipo_lpr As Field

        Public Property UFEntrega_lpr() As Field
            Get
                Return Me._UFEntrega_lpr
            End Get
            Set
                Me._UFEntrega_lpr = Value
            End Set
        End Property
        Private _UFEntrega_lpr As Field

        Public Property CodServFrete_lpr() As Field
            Get
                Return Me._CodServFrete_lpr
            End Get
            Set
                Me._CodServFrete_lpr = Value
            End Set
        End Property
        Private _CodServFrete_lpr As Field

        Public Property ControlaEst_lpr() As Field
            Get
                Return Me._ControlaEst_lpr
            End Get
            Set
                Me._ControlaEst_lpr = Value
            End Set
        End Property
        Private _ControlaEst_lpr As Field

        Public Property AcompEntrega_lpr() As Field
            Get
                Return Me._AcompEntrega_lpr
            End Get
            Set
                Me._AcompEntrega_lpr = Value
            End Set
        End Property
        Private _AcompEntrega_lpr As Field

        Public Property RegraDiasPgto_lpr() As Field
            Get
                Return Me._RegraDiasPgto_lpr
            End Get
            Set
                Me._RegraDiasPgto_lpr = Value
            End Set
        End Property
        Private _RegraDiasPgto_lpr As Field

        Public Property DiasPagamento_lpr() As Field
            Get
                Return Me._DiasPagamento_lpr
            End Get
            Set
                Me._DiasPagamento_lpr = Value
            End Set
        End Property
        Private _DiasPagamento_lpr As Field

        Public Property TextoEmail_lpr() As Field
            Get
                Return Me._TextoEmail_lpr
            End Get
            Set
                Me._TextoEmail_lpr = Value
            End Set
        End Property
        Private _TextoEmail_lpr As Field

        Public Property AtualizarPrecoMeta_lpr() As Field
            Get
                Return Me._AtualizarPrecoMeta_lpr
            End Get
            Set
                Me._AtualizarPrecoMeta_lpr = Value
            End Set
        End Property
        ''' <summary>
        ''' Each column has exactly one slot here. A new column needs a property and a slot in this
        ''' class, since its typed property passes that slot to GetField.
        ''' </summary>
        Private _AtualizarPrecoMeta_lpr As Field
    End Class

    ''' <summary>
    ''' One set of slots per entity instance, shared by all typed and text properties.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#End Region

#Region "String Properties"

    ''' <summary>
    ''' QuerySource is the table name used in the load, insert and delete text and in every
    ''' where and aggregate registration.
    ''' </summary>
    Public Sub New()
        ' Runs before any load, so QuerySource is set by the time LoadAll, LoadByPrimaryKey, the
        ' clauses or the command builders read it.
        Me.QuerySource = "ListaPrecoReferencia"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew. The transfer-object overload further down validates the
    ''' object and fills the row after calling it.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table named by QuerySource.
    ''' </summary>
    Public Function LoadAll() As Boolean


        ' The text is fixed, so conditions registered through Where are not part of it, and no
        ' parameters are passed. With the table name set in the constructor, it reads SELECT *
        ' FROM ListaPrecoReferencia, with no brackets around the name.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Loads at most the one row with the given key. Returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumLista_lpr As Int32) As Boolean

        ' Maps each parameter to its value. The same list declares the parameter in the SQL prefix
        ' and is handed to LoadFromSql with the statement.
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' The declaration prefix is built from this list, so the key must be added before
        ' CriaDeclaracaoParametros runs.
        listParameters.Add(_ListaPrecoReferencia.Parameters.NumLista_lpr, NumLista_lpr)


        ' strWhere is still empty here, so this text ends in "WHERE ". The key condition from
        ' GetWherePrimaryKey is appended only in the LoadFromSql call below. Without that
        ' concatenation the statement would end in a bare WHERE.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listParameters) + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere

        ' The key condition is taken from the base class only after the SELECT text has been
        ' built, which is why it is appended in the call below.
        strWhere = GetWherePrimaryKey()
        ' The list passed here is the same one the declaration prefix was built from, so the
        ' statement and its values arrive together.
        Return MyBase.LoadFromSql(sql + strWhere, listParameters)
    End Function


    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called.
    ''' </summary>
    Private _mcolumnNames As ListaPrecoReferenciaColumnNames
    ''' <summary>
    ''' ColumnNames is hidden from COM and holds only constants. This returns a COM-visible
    ''' object whose properties return the same names, created once per entity.
    ''' </summary>
    Public Function ColumnNamesCOM() As ListaPrecoReferenciaColumnNames
        ' Built on the first call only, so each entity hands out one COM-visible names object.
        If _mcolumnNames Is Nothing Then
            _mcolumnNames = New ListaPrecoReferenciaColumnNames()
        End If
        Return _mcolumnNames
    End Function

    ''' <summary>
    ''' Exposed to COM clients, which cannot read the constants in ColumnNames.
    ''' </summary>
    <ComClass()> _
    Public Class ListaPrecoReferenciaColumnNames

        ''' <summary>
        ''' Each property returns the ColumnNames constant, so the COM view and the .NET constants
        ''' give the same text.
        ''' </summary>
        Public ReadOnly Property NumLista_lpr() As String
            Get
                Return ColumnNames.NumLista_lpr
            End Get
        End Property

        Public ReadOnly Property Descricao_lpr() As String
            Get
                Return ColumnNames.Descricao_lpr
            End Get
        End Property

        Public ReadOnly Property CondPgto_lpr() As String
            Get
                Return ColumnNames.CondPgto_lpr
            End Get
        End Property

        Public ReadOnly Property Status_lpr() As String
            Get
                Return ColumnNames.Status_lpr
            End Get
        End Property

        Public ReadOnly Property DataVal_lpr() As String
            Get
                Return ColumnNames.DataVal_lpr
            End Get
        End Property

        Public ReadOnly Property DataAlt_lpr() As String
            Get
                Return ColumnNames.DataAlt_lpr
            End Get
        End Property

        Public ReadOnly Property UrsAlt_lpr() As String
            Get
                Return ColumnNames.UrsAlt_lpr
            End Get
        End Property

        Public ReadOnly Property Anexos_lpr() As String
            Get
                Return ColumnNames.Anexos_lpr
            End Get
        End Property

        Public ReadOnly Property Objeto_lpr() As String
            Get
                Return ColumnNames.Objeto_lpr
            End Get
        End Property

        Public ReadOnly Property Tipo_lpr() As String
            Get
                Return ColumnNames.Tipo_lpr
            End Get
        End Property

        Public ReadOnly Property UFEntrega_lpr() As String
            Get
                Return ColumnNames.UFEntrega_lpr
            End Get
        End Property

        Public ReadOnly Property CodServFrete_lpr() As String
            Get
                Return ColumnNames.CodServFrete_lpr
            End Get
        End Property

        Public ReadOnly Property ControlaEst_lpr() As String
            Get
                Return ColumnNames.ControlaEst_lpr
            End Get
        End Property

        Public ReadOnly Property AcompEntrega_lpr() As String
            Get
                Return ColumnNames.AcompEntrega_lpr
            End Get
        End Property

        Public ReadOnly Property RegraDiasPgto_lpr() As String
            Get
                Return ColumnNames.RegraDiasPgto_lpr
            End Get
        End Property

        Public ReadOnly Property DiasPagamento_lpr() As String
            Get
                Return ColumnNames.DiasPagamento_lpr
            End Get
        End Property

        Public ReadOnly Property TextoEmail_lpr() As String
            Get
                Return ColumnNames.TextoEmail_lpr
            End Get
        End Property

        Public ReadOnly Property AtualizarPrecoMeta_lpr() As String
            Get
                Return ColumnNames.AtualizarPrecoMeta_lpr
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each name is both the column name and its parameter name without "@". The insert and
    ''' join code rely on that match.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Used by the typed properties, the tear-offs and the IsColumnNull and SetColumnNull
        ''' calls, so renaming a constant changes the column that every one of them addresses.
        ''' </summary>
        Public Const NumLista_lpr As String = "NumLista_lpr"
        Public Const Descricao_lpr As String = "Descricao_lpr"
        Public Const CondPgto_lpr As String = "CondPgto_lpr"
        Public Const Status_lpr As String = "Status_lpr"
        Public Const DataVal_lpr As String = "DataVal_lpr"
        Public Const DataAlt_lpr As String = "DataAlt_lpr"
        Public Const UrsAlt_lpr As String = "UrsAlt_lpr"
        Public Const Anexos_lpr As String = "Anexos_lpr"
        Public Const Objeto_lpr As String = "Objeto_lpr"
        Public Const Tipo_lpr As String = "Tipo_lpr"
        Public Const UFEntrega_lpr As String = "UFEntrega_lpr"
        Public Const CodServFrete_lpr As String = "CodServFrete_lpr"
        Public Const ControlaEst_lpr As String = "ControlaEst_lpr"
        Public Const AcompEntrega_lpr As String = "AcompEntrega_lpr"
        Public Const RegraDiasPgto_lpr As String = "RegraDiasPgto_lpr"
        Public Const DiasPagamento_lpr As String = "DiasPagamento_lpr"
        Public Const TextoEmail_lpr As String = "TextoEmail_lpr"
        Public Const AtualizarPrecoMeta_lpr As String = "AtualizarPrecoMeta_lpr"
    End Class


    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again on every read. VarChar sizes give the column
    ''' lengths, and size 0 is used for the fixed-size types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property NumLista_lpr() As Parameter
            Get
                ' The key parameter. CreateParameters appends it last, the insert turns it into an
                ' output, and the delete appends it alone.
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_lpr", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_lpr() As Parameter
            Get
                ' 500 characters, shared with CondPgto_lpr and TextoEmail_lpr.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_lpr", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property CondPgto_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CondPgto_lpr", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property Status_lpr() As Parameter
            Get
                ' TinyInt, read and written through the Byte property Status_lpr.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVal_lpr() As Parameter
            Get
                ' DateTime with size 0; DataAlt_lpr has the same shape.
                Return UAUADODBUtil.CriaADODBAParameter("@DataVal_lpr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_lpr", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UrsAlt_lpr() As Parameter
            Get
                ' UrsAlt_lpr is limited to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UrsAlt_lpr", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Objeto_lpr() As Parameter
            Get
                ' Objeto_lpr holds up to 150 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Objeto_lpr", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UFEntrega_lpr() As Parameter
            Get
                ' UFEntrega_lpr is limited to 5 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UFEntrega_lpr", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodServFrete_lpr() As Parameter
            Get
                ' CodServFrete_lpr is limited to 10 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodServFrete_lpr", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property ControlaEst_lpr() As Parameter
            Get
                ' TinyInt, like the other flag-shaped Byte columns ControlaEst_lpr,
                ' AcompEntrega_lpr and AtualizarPrecoMeta_lpr.
                Return UAUADODBUtil.CriaADODBAParameter("@ControlaEst_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AcompEntrega_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AcompEntrega_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property RegraDiasPgto_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegraDiasPgto_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasPagamento_lpr() As Parameter
            Get
                ' DiasPagamento_lpr is a SmallInt, matching the Short property, so values run
                ' from -32768 to 32767.
                Return UAUADODBUtil.CriaADODBAParameter("@DiasPagamento_lpr", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TextoEmail_lpr() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TextoEmail_lpr", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property AtualizarPrecoMeta_lpr() As Parameter
            Get
                ' TinyInt, and the last parameter before the key in CreateParameters.
                Return UAUADODBUtil.CriaADODBAParameter("@AtualizarPrecoMeta_lpr", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class


    ''' <summary>
    ''' The typed properties read and write the current row through the base class's typed
    ''' accessors.
    ''' </summary>
    Public Overridable Property NumLista_lpr As Integer
        Get
            ' No null check is made here. The s_ properties and GetInfoData call IsColumnNull
            ' before using a typed getter.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLista_lpr, ColumnNames.NumLista_lpr))
        End Get
        Set
            ' The s_NumLista_lpr setter ends up here after converting its text. AddNew never
            ' assigns this property.
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLista_lpr, ColumnNames.NumLista_lpr), Value)
        End Set
    End Property

    Public Overridable Property Descricao_lpr As String
        Get
            ' Descricao_lpr is read and copied without a null check in AddNew and GetInfoData.
            ' ValidaDadosNotNull only guarantees the transfer object's value is not Nothing.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_lpr, ColumnNames.Descricao_lpr))
        End Get
        Set
            ' The setter applies whatever text it receives. Nothing here checks its length against
            ' the 500 used by the parameter.
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_lpr, ColumnNames.Descricao_lpr), Value)
        End Set
    End Property

    Public Overridable Property CondPgto_lpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CondPgto_lpr, ColumnNames.CondPgto_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CondPgto_lpr, ColumnNames.CondPgto_lpr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, matching the TinyInt column.
    ''' </summary>
    Public Overridable Property Status_lpr As Byte
        Get
            ' GetByte returns a Byte, so the value carries the 0 to 255 range of the TinyInt
            ' column.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_lpr, ColumnNames.Status_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_lpr, ColumnNames.Status_lpr), Value)
        End Set
    End Property

    Public Overridable Property DataVal_lpr As DateTime
        Get
            ' DataVal_lpr is one of the two dates that ValidaDadosNotNull requires, so an insert
            ' or alter always carries one that passed that check.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataVal_lpr, ColumnNames.DataVal_lpr))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataVal_lpr, ColumnNames.DataVal_lpr), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_lpr As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_lpr, ColumnNames.DataAlt_lpr))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_lpr, ColumnNames.DataAlt_lpr), Value)
        End Set
    End Property

    Public Overridable Property UrsAlt_lpr As String
        Get
            ' UrsAlt_lpr must not be Nothing on AddNew, Insert or Alter, and its parameter limits
            ' it to 8 characters.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UrsAlt_lpr, ColumnNames.UrsAlt_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UrsAlt_lpr, ColumnNames.UrsAlt_lpr), Value)
        End Set
    End Property

    Public Overridable Property Anexos_lpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_lpr, ColumnNames.Anexos_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_lpr, ColumnNames.Anexos_lpr), Value)
        End Set
    End Property

    Public Overridable Property Objeto_lpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Objeto_lpr, ColumnNames.Objeto_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Objeto_lpr, ColumnNames.Objeto_lpr), Value)
        End Set
    End Property

    Public Overridable Property Tipo_lpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_lpr, ColumnNames.Tipo_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_lpr, ColumnNames.Tipo_lpr), Value)
        End Set
    End Property

    Public Overridable Property UFEntrega_lpr As String
        Get
            ' UFEntrega_lpr is nullable in practice: AddNew copies a null across and GetInfoData
            ' skips it when null.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UFEntrega_lpr, ColumnNames.UFEntrega_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UFEntrega_lpr, ColumnNames.UFEntrega_lpr), Value)
        End Set
    End Property

    Public Overridable Property CodServFrete_lpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodServFrete_lpr, ColumnNames.CodServFrete_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodServFrete_lpr, ColumnNames.CodServFrete_lpr), Value)
        End Set
    End Property

    Public Overridable Property ControlaEst_lpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.ControlaEst_lpr, ColumnNames.ControlaEst_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.ControlaEst_lpr, ColumnNames.ControlaEst_lpr), Value)
        End Set
    End Property

    Public Overridable Property AcompEntrega_lpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AcompEntrega_lpr, ColumnNames.AcompEntrega_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.AcompEntrega_lpr, ColumnNames.AcompEntrega_lpr), Value)
        End Set
    End Property

    Public Overridable Property RegraDiasPgto_lpr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.RegraDiasPgto_lpr, ColumnNames.RegraDiasPgto_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.RegraDiasPgto_lpr, ColumnNames.RegraDiasPgto_lpr), Value)
        End Set
    End Property

    Public Overridable Property DiasPagamento_lpr As Short
        Get
            ' GetShort returns a Short, matching the SmallInt column's range.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.DiasPagamento_lpr, ColumnNames.DiasPagamento_lpr))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.DiasPagamento_lpr, ColumnNames.DiasPagamento_lpr), Value)
        End Set
    End Property

    Public Overridable Property TextoEmail_lpr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TextoEmail_lpr, ColumnNames.TextoEmail_lpr))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.TextoEmail_lpr, ColumnNames.TextoEmail_lpr), Value)
        End Set
    End Property

    Public Overridable Property AtualizarPrecoMeta_lpr As Byte
        Get
            ' The last typed property. All 18 pair a get and a set accessor from the base class
            ' with this column's Field slot.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtualizarPrecoMeta_lpr, ColumnNames.AtualizarPrecoMeta_lpr))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.AtualizarPrecoMeta_lpr, ColumnNames.AtualizarPrecoMeta_lpr), Value)
        End Set
    End Property


    ''' <summary>
    ''' In the text properties, an empty string stands for database null in both directions. A
    ''' null column reads as "", and assigning "" sets the column to null. Any other text is
    ''' converted and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_NumLista_lpr As String
        Get
            ' The null check comes first, so the typed conversion is never asked to handle a
            ' null.
            If IsColumnNull(ColumnNames.NumLista_lpr) Then
                Return String.Empty
            End If
            ' Reached only for a non-null column, so GetIntegerAsString always has a value to
            ' format.
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLista_lpr, ColumnNames.NumLista_lpr))
        End Get
        Set
            ' For example, s_NumLista_lpr = "" leaves the column null, while "42" stores 42.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLista_lpr)
            Else
                ' Only exactly empty text means null. For example, " " is not equal to
                ' String.Empty, so it goes to SetIntegerAsString for conversion.
                Me.NumLista_lpr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_lpr As String
        Get
            If IsColumnNull(ColumnNames.Descricao_lpr) Then
                Return String.Empty
            End If
            ' The null check above means GetStringAsString is called only when the column holds
            ' text.
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_lpr, ColumnNames.Descricao_lpr))
        End Get
        Set
            ' For text columns, "" cannot be stored as an empty string through this property;
            ' it always becomes null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_lpr)
            Else
                ' Non-empty text goes through SetStringAsString and then the typed setter, so the
                ' same path as a direct assignment to Descricao_lpr stores it.
                Me.Descricao_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CondPgto_lpr As String
        Get
            If IsColumnNull(ColumnNames.CondPgto_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CondPgto_lpr, ColumnNames.CondPgto_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CondPgto_lpr)
            Else
                Me.CondPgto_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_lpr As String
        Get
            If IsColumnNull(ColumnNames.Status_lpr) Then
                Return String.Empty
            End If
            ' Formats the stored Byte as text, so a stored 3 reads back as the text of that
            ' number.
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_lpr, ColumnNames.Status_lpr))
        End Get
        Set
            ' For example, s_Status_lpr = "" leaves Status_lpr null, while "3" stores 3.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_lpr)
            Else
                ' SetByteAsString turns the text into the value that is then handed to the Byte
                ' property Status_lpr.
                Me.Status_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataVal_lpr As String
        Get
            If IsColumnNull(ColumnNames.DataVal_lpr) Then
                Return String.Empty
            End If
            ' The date comes back as text from GetDateTimeAsString, so its format is decided
            ' there, not here.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataVal_lpr, ColumnNames.DataVal_lpr))
        End Get
        Set
            ' A date column becomes null on ""; any other text is parsed by
            ' SetDateTimeAsString.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataVal_lpr)
            Else
                ' The parsed date is stored through DataVal_lpr, so the text path and the typed
                ' path write the same column.
                Me.DataVal_lpr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_lpr As String
        Get
            If IsColumnNull(ColumnNames.DataAlt_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_lpr, ColumnNames.DataAlt_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_lpr)
            Else
                Me.DataAlt_lpr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UrsAlt_lpr As String
        Get
            If IsColumnNull(ColumnNames.UrsAlt_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UrsAlt_lpr, ColumnNames.UrsAlt_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UrsAlt_lpr)
            Else
                Me.UrsAlt_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_lpr As String
        Get
            If IsColumnNull(ColumnNames.Anexos_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_lpr, ColumnNames.Anexos_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_lpr)
            Else
                Me.Anexos_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Objeto_lpr As String
        Get
            If IsColumnNull(ColumnNames.Objeto_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Objeto_lpr, ColumnNames.Objeto_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Objeto_lpr)
            Else
                Me.Objeto_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_lpr As String
        Get
            If IsColumnNull(ColumnNames.Tipo_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_lpr, ColumnNames.Tipo_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_lpr)
            Else
                Me.Tipo_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UFEntrega_lpr As String
        Get
            If IsColumnNull(ColumnNames.UFEntrega_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UFEntrega_lpr, ColumnNames.UFEntrega_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UFEntrega_lpr)
            Else
                Me.UFEntrega_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodServFrete_lpr As String
        Get
            If IsColumnNull(ColumnNames.CodServFrete_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodServFrete_lpr, ColumnNames.CodServFrete_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodServFrete_lpr)
            Else
                Me.CodServFrete_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ControlaEst_lpr As String
        Get
            If IsColumnNull(ColumnNames.ControlaEst_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ControlaEst_lpr, ColumnNames.ControlaEst_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ControlaEst_lpr)
            Else
                Me.ControlaEst_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AcompEntrega_lpr As String
        Get
            If IsColumnNull(ColumnNames.AcompEntrega_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AcompEntrega_lpr, ColumnNames.AcompEntrega_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AcompEntrega_lpr)
            Else
                Me.AcompEntrega_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_RegraDiasPgto_lpr As String
        Get
            If IsColumnNull(ColumnNames.RegraDiasPgto_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.RegraDiasPgto_lpr, ColumnNames.RegraDiasPgto_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.RegraDiasPgto_lpr)
            Else
                Me.RegraDiasPgto_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DiasPagamento_lpr As String
        Get
            If IsColumnNull(ColumnNames.DiasPagamento_lpr) Then
                Return String.Empty
            End If
            ' Formats the SmallInt value, for example 30, as text.
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.DiasPagamento_lpr, ColumnNames.DiasPagamento_lpr))
        End Get
        Set
            ' For example, s_DiasPagamento_lpr = "" leaves the column null, while "30" stores
            ' 30.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DiasPagamento_lpr)
            Else
                ' SetShortAsString turns the text into the Short that DiasPagamento_lpr stores.
                Me.DiasPagamento_lpr = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TextoEmail_lpr As String
        Get
            If IsColumnNull(ColumnNames.TextoEmail_lpr) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TextoEmail_lpr, ColumnNames.TextoEmail_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TextoEmail_lpr)
            Else
                Me.TextoEmail_lpr = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtualizarPrecoMeta_lpr As String
        Get
            If IsColumnNull(ColumnNames.AtualizarPrecoMeta_lpr) Then
                Return String.Empty
            End If
            ' The last text property. Every s_ property follows the same null-first read and
            ' empty-means-null write.
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtualizarPrecoMeta_lpr, ColumnNames.AtualizarPrecoMeta_lpr))
        End Get
        Set
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtualizarPrecoMeta_lpr)
            Else
                ' Non-empty text becomes a Byte through SetByteAsString before the typed setter
                ' stores it.
                Me.AtualizarPrecoMeta_lpr = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property



#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime. Its cached parameters stay
    ''' until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            ' Passing Me gives the clause this entity's Query and QuerySource for every condition
            ' it registers.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property


    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime. Its cached parameters stay
    ''' until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Passing Me binds the aggregates to this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Overrides Mapping"
    ''' <summary>
    ''' Builds the INSERT for a new row. NumLista_lpr is the identity column, so it is left out
    ''' of the column list. Its value comes back through an output parameter that
    ''' SCOPE_IDENTITY() fills in the same batch.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        ' A new ADO command is built on each call, so parameters from an earlier insert are not
        ' carried over.
        Dim cmd As Command = New CommandClass()
        ' Collects the bracketed column list, such as [Descricao_lpr],[CondPgto_lpr], with a
        ' trailing comma that is cut off later.
        Dim cmdFields As StringBuilder = New StringBuilder()
        ' Collects one ? per column, in the same order as cmdFields.
        Dim cmdParams As StringBuilder = New StringBuilder()
        ' Loop variable for the parameter walk below.
        Dim p As Parameter = Nothing

        ' A plain text command, so the ? marks are bound to parameters by position.
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters appends NumLista_lpr last. ADO binds "?" marks by position, so the
        ' 17 other parameters fill the VALUES list in order, and the key parameter matches the
        ' final "?" in the SELECT. If the order in CreateParameters changes, values go to the
        ' wrong columns.
        Me.CreateParameters(cmd)

        ' The loop walks the parameters in the order CreateParameters appended them, which fixes
        ' the column order in the INSERT.
        For Each p In cmd.Parameters
            ' Every parameter except the key adds "[name]," to the column list and "?," to the
            ' values list. For example, "@Descricao_lpr" becomes "[Descricao_lpr],".
            If p.Name <> Parameters.NumLista_lpr.Name Then

                cmdFields.Append("[")
                ' Column names come from the parameter names with "@" removed, so each
                ' parameter must stay named "@" plus its column name.
                cmdFields.Append(p.Name.Replace("@", ""))
                cmdFields.Append("],")
                ' The ? is added in the same branch as the column name, so both lists always have
                ' the same count.
                cmdParams.Append("?,")
            End If
        Next

        Dim inspk As Parameter = New ParameterClass()

        ' The key is an output parameter so the value from SCOPE_IDENTITY() can be read back
        ' after execution. SCOPE_IDENTITY() returns only the identity made in the current
        ' scope, so identities created by triggers are not picked up.
        cmd.Parameters(Parameters.NumLista_lpr.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list. With 17 non-key
        ' columns this gives 17 bracketed names and 17 "?" marks. The lists are never empty
        ' here, because CreateParameters always adds those columns.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                                                New Object() {Me.QuerySource, _
                                                              cmdFields.ToString(0, cmdFields.Length - 1), _
                                                              cmdParams.ToString(0, cmdParams.Length - 1), _
                                                              "?"})

        ' For this table the text reads INSERT INTO [ListaPrecoReferencia]
        ' ([Descricao_lpr],...,[AtualizarPrecoMeta_lpr]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY(), with 18 ? marks in all and the last one bound to the output key.
        Return cmd


    End Function

    ''' <summary>
    ''' Uses the same parameter set as the insert, with the key last. GetSQLUpdate builds the
    ''' SET and WHERE text and receives the parameters in that order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        ' A new command per call, as in the insert.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appends all 18 parameters with the key last. None is set to output here, unlike in the
        ' insert.
        Me.CreateParameters(cmd)

        ' The statement text comes from the base GetSQLUpdate, which receives the parameter
        ' collection just built in that order.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key alone, so only the NumLista_lpr parameter is appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim cmdFields As StringBuilder = New StringBuilder()
        ' A new command per call, holding only the key parameter.
        Dim cmd As Command = New CommandClass()

        ' A text command whose text is the declaration prefix followed by the DELETE.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended. This read of Parameters.NumLista_lpr creates a fresh
        ' Parameter object.
        cmd.Parameters.Append(Parameters.NumLista_lpr)

        ' The declaration text is written first and the DELETE is appended after it. That way
        ' the key parameter is declared before the WHERE that uses it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' add the delete statement
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        ' The command is only built here, not executed.
        Return cmd

    End Function

    ''' <summary>
    ''' This order fixes the positional binding used by both the insert and update commands.
    ''' NumLista_lpr must stay last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' The order matches ColumnNames except that NumLista_lpr moves from first to last.
        cmd.Parameters.Append(Parameters.Descricao_lpr)
        cmd.Parameters.Append(Parameters.CondPgto_lpr)
        cmd.Parameters.Append(Parameters.Status_lpr)
        cmd.Parameters.Append(Parameters.DataVal_lpr)
        cmd.Parameters.Append(Parameters.DataAlt_lpr)
        cmd.Parameters.Append(Parameters.UrsAlt_lpr)
        cmd.Parameters.Append(Parameters.Anexos_lpr)
        cmd.Parameters.Append(Parameters.Objeto_lpr)
        cmd.Parameters.Append(Parameters.Tipo_lpr)
        cmd.Parameters.Append(Parameters.UFEntrega_lpr)
        cmd.Parameters.Append(Parameters.CodServFrete_lpr)
        cmd.Parameters.Append(Parameters.ControlaEst_lpr)
        cmd.Parameters.Append(Parameters.AcompEntrega_lpr)
        cmd.Parameters.Append(Parameters.RegraDiasPgto_lpr)
        cmd.Parameters.Append(Parameters.DiasPagamento_lpr)
        cmd.Parameters.Append(Parameters.TextoEmail_lpr)
        cmd.Parameters.Append(Parameters.AtualizarPrecoMeta_lpr)
        ' Putting the key last is what lets the insert loop skip it and bind it to the final ?.
        cmd.Parameters.Append(Parameters.NumLista_lpr)
    End Sub

    ''' <summary>
    ''' The primary key and the identity are the same single column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Names the same column as GetIdentityField, the key parameter and
        ' ColumnNames.NumLista_lpr; all four must change together.
        Return New String() {"NumLista_lpr"}
    End Function

    ''' <summary>
    ''' Being the identity is why the insert leaves NumLista_lpr out and reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        ' Returns the same column as the primary key, so the identity value and the key are one
        ' value.
        Return "NumLista_lpr"
    End Function

#End Region

#Region "Popula Tabela"
    ''' <summary>
    ''' Moves the cursor to a zero-based index by rewinding and stepping forward. An index of
    ''' zero or less lands on the first row. For example, Index 3 rewinds and then calls
    ''' MoveNext three times, which reaches the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        ' An index at or beyond RowCount stops on the last row.
        If Index >= Me.RowCount Then
            ' Rewinding first makes the walk start from the first row, whatever the current
            ' position.
            Me.Rewind()
            Dim intI As Int32
            ' This makes RowCount - 1 MoveNext calls from the first row, which leaves the
            ' cursor on the last row.
            For intI = 0 To Me.RowCount - 2
                ' For example, with 5 rows and Index 7, this runs for intI 0 to 3, four moves, and
                ' stops on the fifth row. With no rows, Index 0 also lands in this branch, and the
                ' loop from 0 to -2 never runs, so only Rewind happens.
                Me.MoveNext()
            Next intI
            ' Exit keeps the later branches from rewinding and moving again.
            Exit Sub
        End If
        ' Negative indexes are treated like 0.
        If Index <= 0 Then
            ' Index 0 means the first row, which Rewind reaches without any MoveNext.
            Me.Rewind()
            Exit Sub
        End If

        Dim intItens As Int32

        ' The walk always starts from the first row, so the cost grows with the index.
        Me.Rewind()
        ' For example, Index 2 with 5 rows makes two moves and stops on the third row.
        For intItens = 0 To (Index - 1)
            Me.MoveNext()
        Next intItens
    End Sub
#End Region

#Region "ListJoinsParameter"

    ''' <summary>
    ''' Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first access and passed to Query.SetJoins only once. Later reads return the
    ''' same instance, so the query and this property keep pointing at the same list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                ' The proxy starts empty; joins are added to it through the list it inherits.
                _joins = New JoinsProxy()
                ' SetJoins is called only here, right after creation, so the query receives one
                ' list instance for the entity's lifetime.
                Query.SetJoins(_joins)

            End If
            ' Every later read returns the instance already given to the query.
            Return _joins
        End Get
    End Property
#End Region

#Region "AddNewValida"
    ''' <summary>
    ''' AddNew, Insert and Alter all validate through this method. A rule added to
    ''' ValidaDadosNotNull therefore applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo)

        ' The Try adds no handling of its own; any exception leaves this method as it was thrown.
        Try
            ' Runs before any row is touched in AddNew and before the base Insert or Alter, so an
            ' invalid object changes nothing in those paths.
            ValidaDadosNotNull(objListaPrecoReferenciaInfo)
        Catch ex As Exception
            ' Rethrown unchanged, so callers see the ExceptionValoresInvalidos with its field
            ' list.
            Throw
        End Try

    End Sub
#End Region

#Region "DELETE"
    Private Sub ValidaDELETE(ByVal NumLista_lpr As Integer)

    End Sub
#End Region

#Region "Valores Nulos"
    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names all of
    ''' them. The list keeps a trailing comma, as in "Descricao_lpr,UrsAlt_lpr,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo)
        ' Grows by one name and a comma for each missing field, and stays empty when every check
        ' passes.
        Dim strCamposInvalidos As String = ""

        Try

            ' Only Nothing is rejected here. An empty string passes.
            If objListaPrecoReferenciaInfo.Descricao_lpr Is Nothing Then
                ' The checks run in a fixed order, so names appear in the list in that order,
                ' Descricao_lpr first and UrsAlt_lpr last.
                strCamposInvalidos &= "Descricao_lpr,"
            End If

            ' DateTime cannot be Nothing, so a date is treated as missing when it equals the
            ' value CDate returns for a bare midnight time.
            If objListaPrecoReferenciaInfo.DataVal_lpr = CDate("#12:00:00 AM#") Then
                strCamposInvalidos &= "DataVal_lpr,"
            End If

            If objListaPrecoReferenciaInfo.DataAlt_lpr = CDate("#12:00:00 AM#") Then
                strCamposInvalidos &= "DataAlt_lpr,"
            End If

            ' As with Descricao_lpr, only Nothing fails; an empty string passes.
            If objListaPrecoReferenciaInfo.UrsAlt_lpr Is Nothing Then
                strCamposInvalidos &= "UrsAlt_lpr,"
            End If

            ' Byte columns such as Status_lpr and Tipo_lpr are not checked, so their default
            ' of 0 passes.
            If strCamposInvalidos <> "" Then
                ' Thrown once, after all four checks, with an empty first argument and the
                ' collected list as the second.
                Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception and keeps its original
            ' stack trace.
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Fills a row in the loaded recordset from the transfer object. If a row with the same key
    ''' is already loaded, that row becomes current and is overwritten instead of being
    ''' duplicated. Otherwise a new row is appended.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo)

        Try
            'Valida dados não nulos
            ValidaDados(objListaPrecoReferenciaInfo)

            'Se Existir registro não cria.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row. If the cursor ends at EOF, the key
                ' was not found among the loaded rows.
                MyBase.FindByPrimaryKey(objListaPrecoReferenciaInfo)

                If Me.DefaultView.EOF Then
                    ' After this call the new row is current, so every assignment below lands on
                    ' it.
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is added
                ' directly.
                MyBase.AddNew()
            End If

            ' The key is never copied here. A row that was found keeps its own NumLista_lpr,
            ' and a new row is left without one at this point.
            Me.Descricao_lpr = objListaPrecoReferenciaInfo.Descricao_lpr
            ' Nullable columns carry the transfer object's null state across. Descricao_lpr,
            ' Status_lpr, the two dates, UrsAlt_lpr and Tipo_lpr are copied directly.
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.CondPgto_lpr) Then
                ' The column name is read from the transfer object's ColumnNames, so it has to
                ' equal this entity's name for the same column.
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.CondPgto_lpr)
            Else
                Me.CondPgto_lpr = objListaPrecoReferenciaInfo.CondPgto_lpr
            End If
            Me.Status_lpr = objListaPrecoReferenciaInfo.Status_lpr
            Me.DataVal_lpr = objListaPrecoReferenciaInfo.DataVal_lpr
            Me.DataAlt_lpr = objListaPrecoReferenciaInfo.DataAlt_lpr
            ' UrsAlt_lpr was already checked for Nothing by ValidaDados, so this copy always
            ' receives a value.
            Me.UrsAlt_lpr = objListaPrecoReferenciaInfo.UrsAlt_lpr
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.Anexos_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.Anexos_lpr)
            Else
                Me.Anexos_lpr = objListaPrecoReferenciaInfo.Anexos_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.Objeto_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.Objeto_lpr)
            Else
                Me.Objeto_lpr = objListaPrecoReferenciaInfo.Objeto_lpr
            End If
            Me.Tipo_lpr = objListaPrecoReferenciaInfo.Tipo_lpr
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.UFEntrega_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.UFEntrega_lpr)
            Else
                Me.UFEntrega_lpr = objListaPrecoReferenciaInfo.UFEntrega_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.CodServFrete_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.CodServFrete_lpr)
            Else
                Me.CodServFrete_lpr = objListaPrecoReferenciaInfo.CodServFrete_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.ControlaEst_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.ControlaEst_lpr)
            Else
                Me.ControlaEst_lpr = objListaPrecoReferenciaInfo.ControlaEst_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.AcompEntrega_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.AcompEntrega_lpr)
            Else
                Me.AcompEntrega_lpr = objListaPrecoReferenciaInfo.AcompEntrega_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.RegraDiasPgto_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.RegraDiasPgto_lpr)
            Else
                Me.RegraDiasPgto_lpr = objListaPrecoReferenciaInfo.RegraDiasPgto_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.DiasPagamento_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.DiasPagamento_lpr)
            Else
                ' DiasPagamento_lpr goes through the Short property, within the SmallInt range.
                Me.DiasPagamento_lpr = objListaPrecoReferenciaInfo.DiasPagamento_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.TextoEmail_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.TextoEmail_lpr)
            Else
                Me.TextoEmail_lpr = objListaPrecoReferenciaInfo.TextoEmail_lpr
            End If
            If objListaPrecoReferenciaInfo.IsColumnNull(objListaPrecoReferenciaInfo.ColumnNames.AtualizarPrecoMeta_lpr) Then
                MyBase.SetColumnNull(objListaPrecoReferenciaInfo.ColumnNames.AtualizarPrecoMeta_lpr)
            Else
                Me.AtualizarPrecoMeta_lpr = objListaPrecoReferenciaInfo.AtualizarPrecoMeta_lpr
            End If
        Catch ex As Exception
            ' Nothing here removes a row that MyBase.AddNew already appended if a later assignment
            ' throws.
            Throw
        End Try
    End Sub
#End Region

#Region "Insert - Valida Dados"
    ''' <summary>
    ''' Validates, inserts through the base class, then returns NumLista_lpr from the transfer
    ''' object. The result is whatever value that object holds after the base insert returns.
    ''' </summary>
    Public Overloads Function Insert(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo) As Integer

        ' The Try adds no handling; exceptions from validation or the base insert reach the caller
        ' unchanged.
        Try
            'Valida os campos not null
            ValidaDados(objListaPrecoReferenciaInfo)

            ' Validation comes first, so an ExceptionValoresInvalidos stops the call before the
            ' base insert sees the object.
            MyBase.Insert(objListaPrecoReferenciaInfo)

            Return objListaPrecoReferenciaInfo.NumLista_lpr

        Catch ex As Exception
            ' Rethrown as is, so the result is either the key read from the object or an
            ' exception.
            Throw
        End Try

    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Validates with the same rules as insert, then hands the whole transfer object to the
    ''' base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo)

        ' The Try adds no handling; it only rethrows.
        Try

            'Dados Nunca nulos
            ValidaDados(objListaPrecoReferenciaInfo)

            ' Only the transfer object is passed, so the row that changes is decided in the base
            ' Alter.
            MyBase.Alter(objListaPrecoReferenciaInfo)


        Catch ex As Exception
            Throw

        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds a transfer object that carries only the key, since deletion matches on
    ''' NumLista_lpr alone.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumLista_lpr As Integer)

        Try
            ' Called with the key before the transfer object is built.
            ValidaDELETE(NumLista_lpr)

            ' A fresh object, so every field but the key keeps the object's own default.
            Dim objListaPrecoReferenciaInfo As New ListaPrecoReferenciaInfo
            objListaPrecoReferenciaInfo.NumLista_lpr = NumLista_lpr
            ' Resolves to the transfer-object overload of this class, so the loaded recordset is
            ' updated as well.
            Delete(objListaPrecoReferenciaInfo)
        Catch ex As Exception
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class. It then removes the same row from the
    ''' in-memory recordset, so the loaded data stops showing it.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objListaPrecoReferenciaInfo As ListaPrecoReferenciaInfo)
        Dim objListaPrecoReferencia As New ListaPrecoReferencia

        Try
            ' Reached from both overloads, so the key-only Delete runs this check twice.
            ValidaDELETE(objListaPrecoReferenciaInfo.NumLista_lpr)

            ' The database delete comes first. The local row is searched only after it returns
            ' without an exception.
            MyBase.Delete(objListaPrecoReferenciaInfo)


            ' With no rows loaded there is no local row to remove.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the caller's position and filter are
                ' saved before the search. They are restored after it, on both the found and
                ' not-found paths.
                Me.ArmazenarPosicaoEFiltro()
                ' A key-only object is used for the search, so only NumLista_lpr takes part in the
                ' match.
                Dim objListaPrecoReferenciaInfoPK As New ListaPrecoReferenciaInfo
                objListaPrecoReferenciaInfoPK.NumLista_lpr = objListaPrecoReferenciaInfo.NumLista_lpr

                MyBase.FindByPrimaryKey(objListaPrecoReferenciaInfoPK)

                ' EOF here means the row was never loaded, and the local recordset is left as
                ' is.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits the delete to the row FindByPrimaryKey made current.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The local delete is accepted at once, because the database row is
                    ' already gone.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' If anything between the save and this call throws, the restore is skipped,
                ' because there is no Finally.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Get Info"
    ''' <summary>
    ''' Copies the current row into a new transfer object.
    ''' </summary>
    Public Function GetInfoData() As ListaPrecoReferenciaInfo
        ' Created before the check, so the caller always gets an object, never Nothing.
        Dim objListaPrecoReferenciaInfo As New ListaPrecoReferenciaInfo

        ' The condition is false when there is no current row, that is, when EOF or BOF
        ' is set. In that case the object is returned with nothing copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key is copied without a null check.
            objListaPrecoReferenciaInfo.NumLista_lpr = Me.NumLista_lpr
            objListaPrecoReferenciaInfo.Descricao_lpr = Me.Descricao_lpr
            ' Null columns are not copied, so the transfer object keeps its own default for
            ' that field.
            If Not Me.IsColumnNull(ColumnNames.CondPgto_lpr) Then
                objListaPrecoReferenciaInfo.CondPgto_lpr = Me.CondPgto_lpr
            End If
            ' Status_lpr and Tipo_lpr are copied without a null check, unlike most of the other
            ' Byte columns.
            objListaPrecoReferenciaInfo.Status_lpr = Me.Status_lpr
            objListaPrecoReferenciaInfo.DataVal_lpr = Me.DataVal_lpr
            objListaPrecoReferenciaInfo.DataAlt_lpr = Me.DataAlt_lpr
            objListaPrecoReferenciaInfo.UrsAlt_lpr = Me.UrsAlt_lpr
            If Not Me.IsColumnNull(ColumnNames.Anexos_lpr) Then
                objListaPrecoReferenciaInfo.Anexos_lpr = Me.Anexos_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.Objeto_lpr) Then
                objListaPrecoReferenciaInfo.Objeto_lpr = Me.Objeto_lpr
            End If
            objListaPrecoReferenciaInfo.Tipo_lpr = Me.Tipo_lpr
            If Not Me.IsColumnNull(ColumnNames.UFEntrega_lpr) Then
                objListaPrecoReferenciaInfo.UFEntrega_lpr = Me.UFEntrega_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.CodServFrete_lpr) Then
                objListaPrecoReferenciaInfo.CodServFrete_lpr = Me.CodServFrete_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.ControlaEst_lpr) Then
                objListaPrecoReferenciaInfo.ControlaEst_lpr = Me.ControlaEst_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.AcompEntrega_lpr) Then
                objListaPrecoReferenciaInfo.AcompEntrega_lpr = Me.AcompEntrega_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.RegraDiasPgto_lpr) Then
                objListaPrecoReferenciaInfo.RegraDiasPgto_lpr = Me.RegraDiasPgto_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.DiasPagamento_lpr) Then
                objListaPrecoReferenciaInfo.DiasPagamento_lpr = Me.DiasPagamento_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.TextoEmail_lpr) Then
                objListaPrecoReferenciaInfo.TextoEmail_lpr = Me.TextoEmail_lpr
            End If
            If Not Me.IsColumnNull(ColumnNames.AtualizarPrecoMeta_lpr) Then
                objListaPrecoReferenciaInfo.AtualizarPrecoMeta_lpr = Me.AtualizarPrecoMeta_lpr
            End If
        End If
        ' For example, with the cursor at EOF after a search that found nothing, the result is a
        ' fresh object holding only its defaults.
        Return objListaPrecoReferenciaInfo

    End Function
#End Region

End Class
