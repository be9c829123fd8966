' Builds the aggregate and join parts of queries for the _ControleComissaoHist entity, which
' derives from SqlClientEntity, through two nested clause classes. AggregateClause caches one
' AggregateParameter per column in a _W field. The first read of a cached property calls its
' TearOff member, whose getters create the parameter and add it to the owning entity's Query as a
' side effect. AggregateClauseReset empties those caches and flushes the query's aggregate
' parameters together. JoinClause wraps the one JoinParameter given to its constructor: it adds or
' clears result columns from the joined table and registers conditions in that parameter's
' JoinConditions under string keys through AddJoinCondition, while its per-column JoinCondition
' properties cache what a lazily built TearOffJoinParameter returns; ClearJoinConditions empties
' the condition set and those caches at once, so the two stay in step.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ControleComissaoHist
    Inherits SqlClientEntity

    #Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Drops every cached aggregate wrapper, then flushes the query's aggregate parameters.
        ''' After this, the next read of a column property builds and registers a fresh
        ''' parameter instead of returning one left over from the previous query.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' There is one assignment per column, 39 in all, matching the 39 column getters of
        ' TearOffAggregateParameter from NumVhist_ctrc to StatusEscritura_ctc. A column added to
        ' that factory needs its _W field cleared here as well, or a reset would leave its old
        ' wrapper cached while its entry in the query is flushed.
        _NumVhist_ctrc_W = Nothing
        _NumComissao_ctrc_W = Nothing
        _Empresa_ctrc_W = Nothing
        _Obra_ctrc_W = Nothing
        _NumVenda_ctrc_W = Nothing
        _CodPes_ctrc_W = Nothing
        _CodCargo_ctrc_W = Nothing
        _ValComissao_ctrc_W = Nothing
        _DataPgto_ctrc_W = Nothing
        _PorcentVenda_ctrc_W = Nothing
        _Status_ctrc_W = Nothing
        _GerarProcesso_ctrc_W = Nothing
        _NumProc_ctrc_W = Nothing
        _DataLiberacao_ctrc_W = Nothing
        _UsrPagou_ctrc_W = Nothing
        _UsrCancelou_ctrc_W = Nothing
        _DataCancelou_ctrc_W = Nothing
        _Obs_ctrc_W = Nothing
        _Anexos_ctrc_W = Nothing
        _EmpresaProc_ctrc_W = Nothing
        _ObraProc_ctrc_W = Nothing
        _DataAcrescimo_ctrc_W = Nothing
        _UsrAcrescimo_ctrc_W = Nothing
        _ValAcrescimo_ctrc_W = Nothing
        _DataDesconto_ctrc_W = Nothing
        _UsrDesconto_ctrc_W = Nothing
        _ValDesconto_ctrc_W = Nothing
        _PgtoDireto_ctrc_W = Nothing
        _TipoLanc_ctrc_W = Nothing
        _NumRecibo_ctrc_W = Nothing
        _UsrLiberacao_ctrc_W = Nothing
        _EmpresaBanco_ctrc_W = Nothing
        _NumeroBanco_ctrc_W = Nothing
        _ContaBanco_ctrc_W = Nothing
        _DataPrevPgto_ctrc_W = Nothing
        _NumParc_ctrc_W = Nothing
        ' From here on the columns end in _ctc rather than _ctrc. That spelling is repeated
        ' unchanged in the field, in both properties and in the name string handed to
        ' AggregateParameter.
        _NumParcGer_ctc_W = Nothing
        _TipoPar_ctc_W = Nothing
        ' This is the last field cleared, and it pairs with StatusEscritura_ctc, the last cached
        ' property and the last TearOff getter in this class.
        _StatusEscritura_ctc_W = Nothing
        ' This runs after the fields are cleared so both sides end up empty together. Clearing
        ' only the fields, or only the query, would leave the cached wrappers and the query's
        ' parameter list out of step.
        _entity.Query.FlushAggregateParameters()

        End Sub
        
    
        ''' <summary>
        ''' This stays the same object for the life of the current query. The first read after
        ''' construction or after AggregateClauseReset registers the column, and every later read
        ''' only returns the cached wrapper.
        ''' </summary>
        Public ReadOnly Property DataPrevPgto_ctrc() As AggregateParameter
            Get
                ' Built on the first read only. The TearOff column properties register a new
                ' parameter with the query each time they are read, so caching the result here
                ' keeps repeated reads of this property from adding the column again.
                If _DataPrevPgto_ctrc_W Is Nothing Then
                    ' If this TearOff read throws, the assignment is never made and the field
                    ' stays Nothing, so the next read of this property tries the registration
                    ' again.
                    _DataPrevPgto_ctrc_W = TearOff.DataPrevPgto_ctrc
                End If
                ' Callers get the cached wrapper itself, so two callers reading this property in
                ' the same query share one AggregateParameter object.
                Return _DataPrevPgto_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' Worked sequence: read NumParc_ctrc and the column is registered once; read it again and
        ''' nothing is added; call AggregateClauseReset and the field becomes Nothing while the
        ''' query's aggregate parameters are flushed; read again and a new wrapper is built and
        ''' registered, so the column appears once in the new query.
        ''' </summary>
        Public ReadOnly Property NumParc_ctrc() As AggregateParameter
            Get
                If _NumParc_ctrc_W Is Nothing Then
                    _NumParc_ctrc_W = TearOff.NumParc_ctrc
                End If
                Return _NumParc_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' The cache field here is _NumParcGer_ctc_W, with the _ctc suffix, and it is among the
        ''' fields AggregateClauseReset sets back to Nothing.
        ''' </summary>
        Public ReadOnly Property NumParcGer_ctc() As AggregateParameter
            Get
                If _NumParcGer_ctc_W Is Nothing Then
                    _NumParcGer_ctc_W = TearOff.NumParcGer_ctc
                End If
                Return _NumParcGer_ctc_W
            End Get
        End Property

        ''' <summary>
        ''' The Is Nothing test is the only guard, so the field is filled only when TearOff hands
        ''' back a non-Nothing object, and it is retried on every read until that happens.
        ''' </summary>
        Public ReadOnly Property TipoPar_ctc() As AggregateParameter
            Get
                If _TipoPar_ctc_W Is Nothing Then
                    _TipoPar_ctc_W = TearOff.TipoPar_ctc
                End If
                Return _TipoPar_ctc_W
            End Get
        End Property

        ''' <summary>
        ''' Each cached property touches only its own _W field. Reading them in any order, or
        ''' reading only some of them, leaves the other caches unchanged.
        ''' </summary>
        Public ReadOnly Property StatusEscritura_ctc() As AggregateParameter
            Get
                If _StatusEscritura_ctc_W Is Nothing Then
                    _StatusEscritura_ctc_W = TearOff.StatusEscritura_ctc
                End If
                Return _StatusEscritura_ctc_W
            End Get
        End Property

        ''' <summary>
        ''' Uncached factory for aggregate parameters. Every read of one of its properties
        ''' creates a new AggregateParameter and adds it to the owning entity's query. Reading
        ''' the same property twice registers that column twice. To register a column exactly
        ''' once, use the cached properties on AggregateClause.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> 
        Public class TearOffAggregateParameter

        
            ''' <summary>
            ''' The clause is kept only to reach its entity's query. If clause is Nothing, the
            ''' first property read fails.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' The constructor keeps the clause rather than its entity or query. Each getter
                ' therefore looks up _clause._entity.Query at the moment it is read and adds to
                ' whatever query that entity holds then.
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Every getter follows this shape: create from a name string and the matching member
            ''' of Parameters, add to the query, return. Only the name and the Parameters member
            ''' differ between getters.
            ''' </summary>
            Public ReadOnly Property NumVhist_ctrc() As AggregateParameter
                Get
                    ' The name string is the same text as the property name, and this holds
                    ' for every column property in this class.
                    Dim where As AggregateParameter = New AggregateParameter("NumVhist_ctrc", Parameters.NumVhist_ctrc)
                    ' Registration happens inside the getter, so simply reading the property
                    ' changes the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The object returned is the instance just passed to AddAggregateParameter,
                    ' not a second object built for the caller.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read fails if _clause, its _entity or that entity's Query is Nothing. The
            ''' parameter is created before that lookup, but in that case nothing is added to any
            ''' query.
            ''' </summary>
            Public ReadOnly Property NumComissao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumComissao_ctrc", Parameters.NumComissao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_ctrc", Parameters.Empresa_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name string has no "@" and no brackets; it is the bare column text.
            ''' </summary>
            Public ReadOnly Property Obra_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_ctrc", Parameters.Obra_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVenda_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumVenda_ctrc", Parameters.NumVenda_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodPes_ctrc", Parameters.CodPes_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodCargo_ctrc", Parameters.CodCargo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValComissao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValComissao_ctrc", Parameters.ValComissao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPgto_ctrc", Parameters.DataPgto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcentVenda_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentVenda_ctrc", Parameters.PorcentVenda_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each getter creates its AggregateParameter before touching the query, so a failed
            ''' registration leaves only an unreferenced local object behind.
            ''' </summary>
            Public ReadOnly Property Status_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Status_ctrc", Parameters.Status_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property GerarProcesso_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GerarProcesso_ctrc", Parameters.GerarProcesso_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumProc_ctrc", Parameters.NumProc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataLiberacao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataLiberacao_ctrc", Parameters.DataLiberacao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrPagou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrPagou_ctrc", Parameters.UsrPagou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCancelou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCancelou_ctrc", Parameters.UsrCancelou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelou_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCancelou_ctrc", Parameters.DataCancelou_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' AddAggregateParameter is called once per read, in the order the reads happen, so the
            ''' calls reach the query in the order a caller reads these properties.
            ''' </summary>
            Public ReadOnly Property Obs_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obs_ctrc", Parameters.Obs_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_ctrc", Parameters.Anexos_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaProc_ctrc", Parameters.EmpresaProc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ObraProc_ctrc", Parameters.ObraProc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAcrescimo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAcrescimo_ctrc", Parameters.DataAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAcrescimo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrAcrescimo_ctrc", Parameters.UsrAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcrescimo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValAcrescimo_ctrc", Parameters.ValAcrescimo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataDesconto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataDesconto_ctrc", Parameters.DataDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDesconto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrDesconto_ctrc", Parameters.UsrDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_ctrc", Parameters.ValDesconto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PgtoDireto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PgtoDireto_ctrc", Parameters.PgtoDireto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoLanc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoLanc_ctrc", Parameters.TipoLanc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRecibo_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumRecibo_ctrc", Parameters.NumRecibo_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrLiberacao_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrLiberacao_ctrc", Parameters.UsrLiberacao_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaBanco_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaBanco_ctrc", Parameters.EmpresaBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumeroBanco_ctrc", Parameters.NumeroBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_ctrc", Parameters.ContaBanco_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevPgto_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataPrevPgto_ctrc", Parameters.DataPrevPgto_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_ctrc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_ctrc", Parameters.NumParc_ctrc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_ctc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParcGer_ctc", Parameters.NumParcGer_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPar_ctc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoPar_ctc", Parameters.TipoPar_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This is the last column getter. StatusEscritura_ctc keeps the _ctc suffix here too,
            ''' in both the name string and the Parameters member.
            ''' </summary>
            Public ReadOnly Property StatusEscritura_ctc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StatusEscritura_ctc", Parameters.StatusEscritura_ctc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Set once in the constructor and never replaced, so every parameter created by
            ''' this instance goes to the query of the same clause.
            ''' </summary>
            Private _clause as AggregateClause
            End Class
        
    End Class
    #End Region	

    #Region "Join Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class JoinClause

        ''' <summary>
        ''' Every member of this class delegates to the join parameter stored here. If
        ''' JParameter is Nothing, the first member that uses it fails.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and then reused for the life of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' ClearJoinConditions does not rebuild the tear-off, so after the conditions are
                ' cleared the same tear-off keeps serving the column properties.
                If _tearOff Is Nothing Then
                    ' Built over the same join parameter as this clause, so conditions
                    ' obtained through the tear-off and through AddJoinCondition end up on one
                    ' join.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                ' Later reads return this same tear-off, so every cached column property of this
                ' clause draws from one TearOffJoinParameter.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result. ClearResultColumn removes all
        ''' such columns at once.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName as String)
            ' ColumnName goes to the join parameter exactly as given. No brackets or alias are
            ' added, unlike the keys that AddJoinCondition builds.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This touches only the result columns from the joined table. Join conditions and the
        ''' cached JoinCondition fields stay as they are.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the whole condition set of the join parameter, not a single column's
        ''' condition. Being Protected, it can be called only from this class or from classes
        ''' derived from it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary is emptied first and each cached field after it, so no column
            ' property keeps returning a condition that JoinConditions no longer holds. The next
            ' read of a property fetches again through TearOff.
            _joinparameter.JoinConditions.Clear()
            ' There is one field per column, 39 in all, in the same column order as the aggregate
            ' caches. A new column's _J field needs a line here too.
            _NumVhist_ctrc_J = Nothing
            _NumComissao_ctrc_J = Nothing
            _Empresa_ctrc_J = Nothing
            _Obra_ctrc_J = Nothing
            _NumVenda_ctrc_J = Nothing
            _CodPes_ctrc_J = Nothing
            _CodCargo_ctrc_J = Nothing
            _ValComissao_ctrc_J = Nothing
            _DataPgto_ctrc_J = Nothing
            _PorcentVenda_ctrc_J = Nothing
            _Status_ctrc_J = Nothing
            _GerarProcesso_ctrc_J = Nothing
            _NumProc_ctrc_J = Nothing
            _DataLiberacao_ctrc_J = Nothing
            _UsrPagou_ctrc_J = Nothing
            _UsrCancelou_ctrc_J = Nothing
            _DataCancelou_ctrc_J = Nothing
            _Obs_ctrc_J = Nothing
            _Anexos_ctrc_J = Nothing
            _EmpresaProc_ctrc_J = Nothing
            _ObraProc_ctrc_J = Nothing
            _DataAcrescimo_ctrc_J = Nothing
            _UsrAcrescimo_ctrc_J = Nothing
            _ValAcrescimo_ctrc_J = Nothing
            _DataDesconto_ctrc_J = Nothing
            _UsrDesconto_ctrc_J = Nothing
            _ValDesconto_ctrc_J = Nothing
            _PgtoDireto_ctrc_J = Nothing
            _TipoLanc_ctrc_J = Nothing
            _NumRecibo_ctrc_J = Nothing
            _UsrLiberacao_ctrc_J = Nothing
            _EmpresaBanco_ctrc_J = Nothing
            _NumeroBanco_ctrc_J = Nothing
            _ContaBanco_ctrc_J = Nothing
            _DataPrevPgto_ctrc_J = Nothing
            _NumParc_ctrc_J = Nothing
            _NumParcGer_ctc_J = Nothing
            _TipoPar_ctc_J = Nothing
            _StatusEscritura_ctc_J = Nothing
        End Sub


        ''' <summary>
        ''' Registers a join condition on one column, or returns the condition already
        ''' registered under the same key. Calling it twice for the same column therefore never
        ''' adds a second entry. The key is built from ColumnParameter.Name, so ColumnParameter
        ''' and its Name must not be Nothing, or the first Replace call fails.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
        Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

            ' This is set in exactly one of the two branches below, so both paths leave through
            ' the single Return.
            Dim JCond As JoinCondition
            ' This is the key for JoinConditions, and it takes one of two forms depending on
            ' FromJoinClause.
            Dim Column_ As String

            ' With no source clause the key is the bare column name. With a source clause the
            ' key is qualified by that clause's joined alias, so the same column reached
            ' through two different joins gets two distinct keys.
            If FromJoinClause Is Nothing Then
                ' Only "@" characters are taken out and letter case is kept. "@CodPes_ctrc" and
                ' "@codpes_ctrc" therefore give different key strings, and whether those clash
                ' depends on how JoinConditions compares keys.
                Column_ = ColumnParameter.Name.Replace("@","")
            Else
                ' Replace strips every "@" in the name, not only a leading one. For Name
                ' "@ValComissao_ctrc" and JoinedAlias "h1" the key is
                ' "[h1].[ValComissao_ctrc]". Passing Nothing as FromJoinClause would give
                ' "ValComissao_ctrc" instead.
                Column_ = string.Concat( "[" , FromJoinClause._joinparameter.JoinedAlias , "]." , "[" , ColumnParameter.Name.Replace("@","") , "]" )
            End If

            ' The lookup uses the string built above, so it only finds an earlier condition if
            ' conditions are stored under that same string. On a repeat call the stored
            ' condition is returned as it is, and the ColumnParameter passed this time is not
            ' used.
            If _joinparameter.JoinConditions.ContainsKey(Column_) Then
                ' Operand is ignored on this path too. A second call for the same key with a
                ' different Operand still returns the condition stored by the first call.
                JCond = _joinparameter.JoinConditions.Item(Column_)
            Else
                ' The new condition gets the computed key together with the ColumnParameter as
                ' given, with its "@" still in place.
                JCond = New JoinCondition(Column_, ColumnParameter, Nothing, Operand)

                ' New conditions are added through the join parameter rather than written into
                ' JoinConditions directly.
                _joinparameter.AddJoinCondition(JCond)
            End If

            ' The condition always ends up in this clause's join parameter, even when
            ' FromJoinClause supplied the alias in its key.
            Return JCond
        End Function

        ''' <summary>
        ''' This field is filled on the first read of NumVhist_ctrc and set back to Nothing only by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _NumVhist_ctrc_J As JoinCondition = Nothing
        Public Readonly Property NumVhist_ctrc() As JoinCondition
            Get
                ' Cached after the first read. Later reads return the same JoinCondition
                ' object without going back to TearOff.
                If _NumVhist_ctrc_J Is Nothing then
                    _NumVhist_ctrc_J = TearOff.NumVhist_ctrc
                End If
                Return _NumVhist_ctrc_J
            End Get
        End Property

        Private _NumComissao_ctrc_J As JoinCondition = Nothing
        ''' <summary>
        ''' After ClearJoinConditions the next read goes to TearOff again; between clears this
        ''' returns the same cached object.
        ''' </summary>
        Public Readonly Property NumComissao_ctrc() As JoinCondition
            Get
                If _NumComissao_ctrc_J Is Nothing then
                    _NumComissao_ctrc_J = TearOff.NumComissao_ctrc
                End If
                Return _NumComissao_ctrc_J
            End Get
        End Property

        Private _Empresa_ctrc_J As JoinCondition = Nothing
        Public Readonly Property Empresa_ctrc() As JoinCondition
            Get
                If _Empresa_ctrc_J Is Nothing then
                    _Empresa_ctrc_J = TearOff.Empresa_ctrc
                End If
                Return _Empresa_ctrc_J
            End Get
        End Property

        Private _Obra_ctrc_J As JoinCondition = Nothing
        Public Readonly Property Obra_ctrc() As JoinCondition
            Get
                If _Obra_ctrc_J Is Nothing then
                    _Obra_ctrc_J = TearOff.Obra_ctrc
                End If
                Return _Obra_ctrc_J
            End Get
        End Property

        Private _NumVenda_ctrc_J As JoinCondition = Nothing
        Public Readonly Property NumVenda_ctrc() As JoinCondition
            Get
                If _NumVenda_ctrc_J Is Nothing then
                    _NumVenda_ctrc_J = TearOff.NumVenda_ctrc
                End If
                Return _NumVenda_ctrc_J
            End Get
        End Property

        Private _CodPes_ctrc_J As JoinCondition = Nothing
        Public Readonly Property CodPes_ctrc() As JoinCondition
            Get
                If _CodPes_ctrc_J Is Nothing then
                    _CodPes_ctrc_J = TearOff.CodPes_ctrc
                End If
                Return _CodPes_ctrc_J
            End Get
        End Property

        Private _CodCargo_ctrc_J As JoinCondition = Nothing
        Public Readonly Property CodCargo_ctrc() As JoinCondition
            Get
                If _CodCargo_ctrc_J Is Nothing then
                    _CodCargo_ctrc_J = TearOff.CodCargo_ctrc
                End If
                Return _CodCargo_ctrc_J
            End Get
        End Property

        Private _ValComissao_ctrc_J As JoinCondition = Nothing
        ''' <summary>
        ''' Reading this property and calling AddJoinCondition for the same column are separate
        ''' routes. The cache here does not look into JoinConditions, and AddJoinCondition does not
        ''' look at this cache.
        ''' </summary>
        Public Readonly Property ValComissao_ctrc() As JoinCondition
            Get
                If _ValComissao_ctrc_J Is Nothing then
                    _ValComissao_ctrc_J = TearOff.ValComissao_ctrc
                End If
                Return _ValComissao_ctrc_J
            End Get
        End Property

        Private _DataPgto_ctrc_J As JoinCondition = Nothing
        Public Readonly Property DataPgto_ctrc() As JoinCondition
            Get
                If _DataPgto_ctrc_J Is Nothing then
                    _DataPgto_ctrc_J = TearOff.DataPgto_ctrc
                End If
                Return _DataPgto_ctrc_J
            End Get
        End Property

        Private _PorcentVenda_ctrc_J As JoinCondition = Nothing
        Public Readonly Property PorcentVenda_ctrc() As JoinCondition
            Get
                If _PorcentVenda_ctrc_J Is Nothing then
                    _PorcentVenda_ctrc_J = TearOff.PorcentVenda_ctrc
                End If
                Return _PorcentVenda_ctrc_J
            End Get
        End Property

        Private _Status_ctrc_J As JoinCondition = Nothing
        Public Readonly Property Status_ctrc() As JoinCondition
            Get
                If _Status_ctrc_J Is Nothing then
                    _Status_ctrc_J = TearOff.Status_ctrc
                End If
                ' This returns Nothing only if TearOff itself returned Nothing, and in that case
                ' the next read asks TearOff again.
                Return _Status_ctrc_J
            End Get
        End Property

        Private _GerarProcesso_ctrc_J As JoinCondition = Nothing
        Public Readonly Property GerarProcesso_ctrc() As JoinCondition
            Get
                If _GerarProcesso_ctrc_J Is Nothing then
                    _GerarProcesso_ctrc_J = TearOff.GerarProcesso_ctrc
                End If
                Return _GerarProcesso_ctrc_J
            End Get
        End Property

        Private _NumProc_ctrc_J As JoinCondition = Nothing
        Public Readonly Property NumProc_ctrc() As JoinCondition
            Get
                If _NumProc_ctrc_J Is Nothing then
                    _NumProc_ctrc_J = TearOff.NumProc_ctrc
                End If
                Return _NumProc_ctrc_J
            End Get
        End Property

        Private _DataLiberacao_ctrc_J As JoinCondition = Nothing
        Public Readonly Property DataLiberacao_ctrc() As JoinCondition
            Get
                If _DataLiberacao_ctrc_J Is Nothing then
                    _DataLiberacao_ctrc_J = TearOff.DataLiberacao_ctrc
                End If
                Return _DataLiberacao_ctrc_J
            End Get
        End Property

        Private _UsrPagou_ctrc_J As JoinCondition = Nothing
        Public Readonly Property UsrPagou_ctrc() As JoinCondition
            Get
                If _UsrPagou_ctrc_J Is Nothing then
                    _UsrPagou_ctrc_J = TearOff.UsrPagou_ctrc
                End If
                Return _UsrPagou_ctrc_J
            End Get
        End Property

        Private _UsrCancelou_ctrc_J As JoinCondition = Nothing
        Public Readonly Property UsrCancelou_ctrc() As JoinCondition
            Get
                If _UsrCancelou_ctrc_J Is Nothing then
                    _UsrCancelou_ctrc_J = TearOff.UsrCancelou_ctrc
                End If
                Return _UsrCancelou_ctrc_J
            End Get
        End Property

        ''' <summary>
        ''' These are the cache fields for the columns DataCancelou_ctrc through
        ''' StatusEscritura_ctc. Like the ones above, each starts as Nothing and is set back to
        ''' Nothing by ClearJoinConditions.
        ''' </summary>
        Private _DataCancelou_ctrc_J As JoinCondition = Nothing
        Private _Obs_ctrc_J As JoinCondition = Nothing
        Private _Anexos_ctrc_J As JoinCondition = Nothing
        Private _EmpresaProc_ctrc_J As JoinCondition = Nothing
        Private _ObraProc_ctrc_J As JoinCondition = Nothing
        Private _DataAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _UsrAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _ValAcrescimo_ctrc_J As JoinCondition = Nothing
        Private _DataDesconto_ctrc_J As JoinCondition = Nothing
        Private _UsrDesconto_ctrc_J As JoinCondition = Nothing
        Private _ValDesconto_ctrc_J As JoinCondition = Nothing
        Private _PgtoDireto_ctrc_J As JoinCondition = Nothing
        Private _TipoLanc_ctrc_J As JoinCondition = Nothing
        Private _NumRecibo_ctrc_J As JoinCondition = Nothing
        Private _UsrLiberacao_ctrc_J As JoinCondition = Nothing
        Private _EmpresaBanco_ctrc_J As JoinCondition = Nothing
        Private _NumeroBanco_ctrc_J As JoinCondition = Nothing
        Private _ContaBanco_ctrc_J As JoinCondition = Nothing
        Private _DataPrevPgto_ctrc_J As JoinCondition = Nothing
        Private _NumParc_ctrc_J As JoinCondition = Nothing
        Private _NumParcGer_ctc_J As JoinCondition = Nothing
        Private _TipoPar_ctc_J As JoinCondition = Nothing
        Private _StatusEscritura_ctc_J As JoinCondition = Nothing

        ''' <summary>
        ''' Assigned only in the constructor, so a clause never switches to a different join
        ''' parameter.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' This stays Nothing until the TearOff property is first read, and ClearJoinConditions
        ''' leaves it in place.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        End Class
    #End Region	

End Class
