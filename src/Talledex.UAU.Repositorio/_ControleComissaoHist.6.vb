' Builds the filter and aggregate parts of queries on the _ControleComissaoHist entity. Inside
' WhereClause, each TearOffWhereParameter getter creates an Equal WhereParameter for one column,
' binds it to the Parameters entry of the same name, and appends it at once to the entity's Query
' under its current QuerySource. For filters, reading a property is itself the act of filtering.
' AggregateClause works differently: it keeps the entity it was given, creates one
' TearOffAggregateParameter on first need, and asks it for each column's AggregateParameter once,
' storing the result in a per-column field that later reads return. Filters therefore share state
' through the entity's Query, while aggregates share state through the clause's own fields.
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient

Partial Public MustInherit Class _ControleComissaoHist
    Inherits SqlClientEntity

    #Region "Where Clause"
    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Filters on PorcentVenda_ctrc with an Equal operand. Reading this property is not
            ''' free of side effects: every read builds a new WhereParameter and appends it to
            ''' the entity's query. Reading it twice, even from a debugger watch, leaves two
            ''' conditions on the same column.
            ''' </summary>
            Public ReadOnly Property PorcentVenda_ctrc() As WhereParameter
                Get
                    ' The first argument is the column name passed to the query builder. It
                    ' must keep matching the property name and the Parameters entry, or the
                    ' condition will name a different column from the one its parameter
                    ' describes.
                    Dim where As WhereParameter = New WhereParameter("PorcentVenda_ctrc", Parameters.PorcentVenda_ctrc, WhereParameter.Operand.Equal)
                    ' The condition is attached to the entity's current QuerySource, not to
                    ' this tear-off. Once read, it belongs to the query even if the caller
                    ' discards the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Hands back the object that was just added, so the caller can go on
                    ' working with the same condition the query now holds.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same rule as PorcentVenda_ctrc: each read appends another Equal condition on
            ''' Status_ctrc.
            ''' </summary>
            Public ReadOnly Property Status_ctrc() As WhereParameter
                Get
                    ' Status_ctrc follows the same build, append and return pattern as
                    ' PorcentVenda_ctrc above. For example, reading Status_ctrc and then
                    ' NumProc_ctrc leaves two conditions in the query. Reading Status_ctrc once
                    ' more makes three, two of them on the same column.
                    Dim where As WhereParameter = New WhereParameter("Status_ctrc", Parameters.Status_ctrc, WhereParameter.Operand.Equal)
                    ' This getter stores nothing on the tear-off itself. A later read neither sees
                    ' nor reuses the condition added here, and builds a fresh one.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' As in every getter of this tear-off, no value reaches the WhereParameter here. The
            ''' getter fixes only the column name, the Parameters entry and the Equal operand.
            ''' </summary>
            Public ReadOnly Property GerarProcesso_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GerarProcesso_ctrc", Parameters.GerarProcesso_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every getter in this block uses WhereParameter.Operand.Equal, so none of them builds
            ''' a range or an inequality on NumProc_ctrc or any other column.
            ''' </summary>
            Public ReadOnly Property NumProc_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProc_ctrc", Parameters.NumProc_ctrc, WhereParameter.Operand.Equal)
                    ' The QuerySource argument is read from the entity at the moment of each call,
                    ' so the condition lands under whichever source the entity names then.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal is an exact match on the stored value. The same applies to the other date
            ''' columns filtered below.
            ''' </summary>
            Public ReadOnly Property DataLiberacao_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataLiberacao_ctrc", Parameters.DataLiberacao_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrPagou_ctrc and UsrCancelou_ctrc are separate columns with separate getters.
            ''' Reading one never adds a condition on the other.
            ''' </summary>
            Public ReadOnly Property UsrPagou_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrPagou_ctrc", Parameters.UsrPagou_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading UsrCancelou_ctrc and DataCancelou_ctrc together adds two conditions, in the
            ''' order they are read. How they are joined is decided by the query builder, not by
            ''' this tear-off.
            ''' </summary>
            Public ReadOnly Property UsrCancelou_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrCancelou_ctrc", Parameters.UsrCancelou_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCancelou_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataCancelou_ctrc", Parameters.DataCancelou_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read adds an exact Equal match on the whole Obs_ctrc value. No partial or
            ''' pattern match is built here.
            ''' </summary>
            Public ReadOnly Property Obs_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Obs_ctrc", Parameters.Obs_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Anexos_ctrc gets the same Equal filter as the columns around it, and the comparison
            ''' is on the whole stored value of that column.
            ''' </summary>
            Public ReadOnly Property Anexos_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_ctrc", Parameters.Anexos_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaProc_ctrc and ObraProc_ctrc below are filtered independently. To narrow on
            ''' both, read both, which appends one condition for each.
            ''' </summary>
            Public ReadOnly Property EmpresaProc_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaProc_ctrc", Parameters.EmpresaProc_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ObraProc_ctrc", Parameters.ObraProc_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataAcrescimo_ctrc, UsrAcrescimo_ctrc and ValAcrescimo_ctrc are three distinct
            ''' columns, each with its own getter and its own Parameters entry. Mixing up their name
            ''' strings would pair a column with the wrong parameter.
            ''' </summary>
            Public ReadOnly Property DataAcrescimo_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAcrescimo_ctrc", Parameters.DataAcrescimo_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAcrescimo_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrAcrescimo_ctrc", Parameters.UsrAcrescimo_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Exact Equal on the stored amount. ValDesconto_ctrc below works the same way.
            ''' </summary>
            Public ReadOnly Property ValAcrescimo_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValAcrescimo_ctrc", Parameters.ValAcrescimo_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataDesconto_ctrc and UsrDesconto_ctrc follow the same one-column, one-condition
            ''' pattern as DataAcrescimo_ctrc and UsrAcrescimo_ctrc above.
            ''' </summary>
            Public ReadOnly Property DataDesconto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataDesconto_ctrc", Parameters.DataDesconto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrDesconto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrDesconto_ctrc", Parameters.UsrDesconto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDesconto_ctrc", Parameters.ValDesconto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The getter does no type-specific work. The same Equal filter is built for
            ''' PgtoDireto_ctrc as for text, date or amount columns, and the Parameters entry is the
            ''' only column-specific piece besides the name.
            ''' </summary>
            Public ReadOnly Property PgtoDireto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("PgtoDireto_ctrc", Parameters.PgtoDireto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading TipoLanc_ctrc inside a loop or a repeated expression adds one condition per
            ''' evaluation. If the same filter is needed again, read it once and keep the returned
            ''' object.
            ''' </summary>
            Public ReadOnly Property TipoLanc_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoLanc_ctrc", Parameters.TipoLanc_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumRecibo_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumRecibo_ctrc", Parameters.NumRecibo_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' UsrLiberacao_ctrc and DataLiberacao_ctrc are filtered by separate getters, and one
            ''' read of each adds one condition per column.
            ''' </summary>
            Public ReadOnly Property UsrLiberacao_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("UsrLiberacao_ctrc", Parameters.UsrLiberacao_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' EmpresaBanco_ctrc, NumeroBanco_ctrc and ContaBanco_ctrc are filtered separately.
            ''' To select one account, read all three, which adds three conditions joined by the
            ''' query builder.
            ''' </summary>
            Public ReadOnly Property EmpresaBanco_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmpresaBanco_ctrc", Parameters.EmpresaBanco_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroBanco_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBanco_ctrc", Parameters.NumeroBanco_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_ctrc", Parameters.ContaBanco_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevPgto_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPrevPgto_ctrc", Parameters.DataPrevPgto_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' NumParc_ctrc ends in _ctrc, while NumParcGer_ctc and the two filters after it
            ''' end in _ctc. Each string must match its column exactly as written.
            ''' </summary>
            Public ReadOnly Property NumParc_ctrc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParc_ctrc", Parameters.NumParc_ctrc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name string keeps the _ctc suffix of the property. Renaming either side
            ''' alone breaks the pairing.
            ''' </summary>
            Public ReadOnly Property NumParcGer_ctc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumParcGer_ctc", Parameters.NumParcGer_ctc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' TipoPar_ctc uses the _ctc spelling in its property name, its name string and its
            ''' Parameters entry alike.
            ''' </summary>
            Public ReadOnly Property TipoPar_ctc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoPar_ctc", Parameters.TipoPar_ctc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' StatusEscritura_ctc is the last filter in this block and is built the same way: each
            ''' read appends a new Equal condition and returns the object just added.
            ''' </summary>
            Public ReadOnly Property StatusEscritura_ctc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("StatusEscritura_ctc", Parameters.StatusEscritura_ctc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class
    #End Region

    #Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(false)>
    Partial Public Class AggregateClause

        ''' <summary>
        ''' No check is made here, so a Nothing entity is stored as given.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Only the entity is set here. _tearOff and every cache slot begin as Nothing, so each
            ' new AggregateClause asks its tear-off afresh for any column.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and reused afterwards, so every aggregate property of this
        ''' clause comes from the same tear-off instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The check-then-create runs without a lock. Concurrent first reads on one
                ' clause may each build a tear-off, and only the last one assigned is kept.
                If _tearOff Is Nothing Then
                    ' The tear-off is built from this clause rather than from _entity, so it
                    ' belongs to this one AggregateClause. Another clause on the same entity gets
                    ' its own tear-off.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' Later reads skip the creation and return the instance stored on the first read.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. It stays Nothing until the matching property is first
        ''' read, then holds the object returned by the tear-off.
        ''' </summary>
        Private Dim _NumVhist_ctrc_W as AggregateParameter = Nothing
        ''' <summary>
        ''' Each slot is written only by the getter of the same name without the _W suffix, and only
        ''' while the slot is still Nothing.
        ''' </summary>
        Private Dim _NumComissao_ctrc_W as AggregateParameter = Nothing
        Private Dim _Empresa_ctrc_W as AggregateParameter = Nothing
        Private Dim _Obra_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumVenda_ctrc_W as AggregateParameter = Nothing
        Private Dim _CodPes_ctrc_W as AggregateParameter = Nothing
        Private Dim _CodCargo_ctrc_W as AggregateParameter = Nothing
        ''' <summary>
        ''' _ValComissao_ctrc_W holds the single ValComissao_ctrc aggregate that every read of that
        ''' property on this clause returns.
        ''' </summary>
        Private Dim _ValComissao_ctrc_W as AggregateParameter = Nothing
        Private Dim _DataPgto_ctrc_W as AggregateParameter = Nothing
        Private Dim _PorcentVenda_ctrc_W as AggregateParameter = Nothing
        Private Dim _Status_ctrc_W as AggregateParameter = Nothing
        Private Dim _GerarProcesso_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumProc_ctrc_W as AggregateParameter = Nothing
        Private Dim _DataLiberacao_ctrc_W as AggregateParameter = Nothing
        Private Dim _UsrPagou_ctrc_W as AggregateParameter = Nothing
        Private Dim _UsrCancelou_ctrc_W as AggregateParameter = Nothing
        Private Dim _DataCancelou_ctrc_W as AggregateParameter = Nothing
        Private Dim _Obs_ctrc_W as AggregateParameter = Nothing
        Private Dim _Anexos_ctrc_W as AggregateParameter = Nothing
        Private Dim _EmpresaProc_ctrc_W as AggregateParameter = Nothing
        Private Dim _ObraProc_ctrc_W as AggregateParameter = Nothing
        Private Dim _DataAcrescimo_ctrc_W as AggregateParameter = Nothing
        Private Dim _UsrAcrescimo_ctrc_W as AggregateParameter = Nothing
        Private Dim _ValAcrescimo_ctrc_W as AggregateParameter = Nothing
        Private Dim _DataDesconto_ctrc_W as AggregateParameter = Nothing
        Private Dim _UsrDesconto_ctrc_W as AggregateParameter = Nothing
        Private Dim _ValDesconto_ctrc_W as AggregateParameter = Nothing
        Private Dim _PgtoDireto_ctrc_W as AggregateParameter = Nothing
        Private Dim _TipoLanc_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumRecibo_ctrc_W as AggregateParameter = Nothing
        Private Dim _UsrLiberacao_ctrc_W as AggregateParameter = Nothing
        ''' <summary>
        ''' The three bank slots are independent. Filling _EmpresaBanco_ctrc_W leaves
        ''' _NumeroBanco_ctrc_W and _ContaBanco_ctrc_W as Nothing until their own getters run.
        ''' </summary>
        Private Dim _EmpresaBanco_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumeroBanco_ctrc_W as AggregateParameter = Nothing
        Private Dim _ContaBanco_ctrc_W as AggregateParameter = Nothing
        ''' <summary>
        ''' _DataPrevPgto_ctrc_W and the four slots after it are declared the same way and also
        ''' start as Nothing.
        ''' </summary>
        Private Dim _DataPrevPgto_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumParc_ctrc_W as AggregateParameter = Nothing
        Private Dim _NumParcGer_ctc_W as AggregateParameter = Nothing
        Private Dim _TipoPar_ctc_W as AggregateParameter = Nothing
        Private Dim _StatusEscritura_ctc_W as AggregateParameter = Nothing

        ''' <summary>
        ''' Unlike the where filters, which append a new condition on every read, aggregate
        ''' parameters are cached. The tear-off is asked only once per clause for each column,
        ''' and later reads return that same object. Changes made to it through one read are
        ''' seen by all later reads.
        ''' </summary>
        Public ReadOnly Property NumVhist_ctrc() As AggregateParameter
            Get
                ' If the tear-off returned Nothing, the slot stays empty and the next read
                ' asks the tear-off again.
                If _NumVhist_ctrc_W Is Nothing Then
                    ' Reading TearOff here also creates the tear-off if this is the first
                    ' aggregate requested on the clause.
                    _NumVhist_ctrc_W = TearOff.NumVhist_ctrc
                End If
                ' When the tear-off gave Nothing, this returns Nothing too, so a caller must check
                ' before using the result.
                Return _NumVhist_ctrc_W
            End Get
        End Property

        Public ReadOnly Property NumComissao_ctrc() As AggregateParameter
            Get
                If _NumComissao_ctrc_W Is Nothing Then
                    ' Example on a fresh clause: _NumComissao_ctrc_W is Nothing, so TearOff builds
                    ' the tear-off, and its NumComissao_ctrc is stored and returned. A second read
                    ' finds the slot filled and returns the stored object without touching
                    ' TearOff.
                    _NumComissao_ctrc_W = TearOff.NumComissao_ctrc
                End If
                Return _NumComissao_ctrc_W
            End Get
        End Property

        Public ReadOnly Property Empresa_ctrc() As AggregateParameter
            Get
                If _Empresa_ctrc_W Is Nothing Then
                    ' Nothing in this getter writes to the entity's Query. Any effect Empresa_ctrc
                    ' has on the query comes from the tear-off's own property, which is asked
                    ' once.
                    _Empresa_ctrc_W = TearOff.Empresa_ctrc
                End If
                Return _Empresa_ctrc_W
            End Get
        End Property

        Public ReadOnly Property Obra_ctrc() As AggregateParameter
            Get
                If _Obra_ctrc_W Is Nothing Then
                    ' The slot is checked without a lock. Two threads reading Obra_ctrc on one
                    ' clause may both ask the tear-off, and the slot keeps whichever object is
                    ' assigned last.
                    _Obra_ctrc_W = TearOff.Obra_ctrc
                End If
                Return _Obra_ctrc_W
            End Get
        End Property

        Public ReadOnly Property NumVenda_ctrc() As AggregateParameter
            Get
                If _NumVenda_ctrc_W Is Nothing Then
                    _NumVenda_ctrc_W = TearOff.NumVenda_ctrc
                End If
                Return _NumVenda_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' CodPes_ctrc and CodCargo_ctrc are cached in separate slots, so reading one never fills
        ''' the other.
        ''' </summary>
        Public ReadOnly Property CodPes_ctrc() As AggregateParameter
            Get
                If _CodPes_ctrc_W Is Nothing Then
                    _CodPes_ctrc_W = TearOff.CodPes_ctrc
                End If
                Return _CodPes_ctrc_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_ctrc() As AggregateParameter
            Get
                If _CodCargo_ctrc_W Is Nothing Then
                    _CodCargo_ctrc_W = TearOff.CodCargo_ctrc
                End If
                Return _CodCargo_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached like the others. Setting options on the returned object changes the single
        ''' ValComissao_ctrc aggregate of this clause, not a copy.
        ''' </summary>
        Public ReadOnly Property ValComissao_ctrc() As AggregateParameter
            Get
                If _ValComissao_ctrc_W Is Nothing Then
                    _ValComissao_ctrc_W = TearOff.ValComissao_ctrc
                End If
                Return _ValComissao_ctrc_W
            End Get
        End Property

        Public ReadOnly Property DataPgto_ctrc() As AggregateParameter
            Get
                If _DataPgto_ctrc_W Is Nothing Then
                    ' DataPgto_ctrc is asked of the tear-off once per clause, and this getter
                    ' never clears the slot. Getting a fresh aggregate object takes a new
                    ' AggregateClause.
                    _DataPgto_ctrc_W = TearOff.DataPgto_ctrc
                End If
                Return _DataPgto_ctrc_W
            End Get
        End Property

        Public ReadOnly Property PorcentVenda_ctrc() As AggregateParameter
            Get
                If _PorcentVenda_ctrc_W Is Nothing Then
                    ' Caching is per clause. Two AggregateClause objects over one entity each ask
                    ' their own tear-off for PorcentVenda_ctrc and cache the result separately.
                    _PorcentVenda_ctrc_W = TearOff.PorcentVenda_ctrc
                End If
                Return _PorcentVenda_ctrc_W
            End Get
        End Property

        Public ReadOnly Property Status_ctrc() As AggregateParameter
            Get
                If _Status_ctrc_W Is Nothing Then
                    _Status_ctrc_W = TearOff.Status_ctrc
                End If
                Return _Status_ctrc_W
            End Get
        End Property

        Public ReadOnly Property GerarProcesso_ctrc() As AggregateParameter
            Get
                If _GerarProcesso_ctrc_W Is Nothing Then
                    _GerarProcesso_ctrc_W = TearOff.GerarProcesso_ctrc
                End If
                Return _GerarProcesso_ctrc_W
            End Get
        End Property

        Public ReadOnly Property NumProc_ctrc() As AggregateParameter
            Get
                If _NumProc_ctrc_W Is Nothing Then
                    _NumProc_ctrc_W = TearOff.NumProc_ctrc
                End If
                Return _NumProc_ctrc_W
            End Get
        End Property

        Public ReadOnly Property DataLiberacao_ctrc() As AggregateParameter
            Get
                If _DataLiberacao_ctrc_W Is Nothing Then
                    _DataLiberacao_ctrc_W = TearOff.DataLiberacao_ctrc
                End If
                Return _DataLiberacao_ctrc_W
            End Get
        End Property

        Public ReadOnly Property UsrPagou_ctrc() As AggregateParameter
            Get
                If _UsrPagou_ctrc_W Is Nothing Then
                    _UsrPagou_ctrc_W = TearOff.UsrPagou_ctrc
                End If
                Return _UsrPagou_ctrc_W
            End Get
        End Property

        Public ReadOnly Property UsrCancelou_ctrc() As AggregateParameter
            Get
                If _UsrCancelou_ctrc_W Is Nothing Then
                    _UsrCancelou_ctrc_W = TearOff.UsrCancelou_ctrc
                End If
                Return _UsrCancelou_ctrc_W
            End Get
        End Property

        Public ReadOnly Property DataCancelou_ctrc() As AggregateParameter
            Get
                If _DataCancelou_ctrc_W Is Nothing Then
                    _DataCancelou_ctrc_W = TearOff.DataCancelou_ctrc
                End If
                Return _DataCancelou_ctrc_W
            End Get
        End Property

        Public ReadOnly Property Obs_ctrc() As AggregateParameter
            Get
                If _Obs_ctrc_W Is Nothing Then
                    ' Obs_ctrc is cached the same way as the numeric columns, and this getter does
                    ' nothing specific to the column's content.
                    _Obs_ctrc_W = TearOff.Obs_ctrc
                End If
                Return _Obs_ctrc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_ctrc() As AggregateParameter
            Get
                If _Anexos_ctrc_W Is Nothing Then
                    _Anexos_ctrc_W = TearOff.Anexos_ctrc
                End If
                Return _Anexos_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' EmpresaProc_ctrc and ObraProc_ctrc fill their own slots, so reading both asks the
        ''' tear-off twice in all, once for each.
        ''' </summary>
        Public ReadOnly Property EmpresaProc_ctrc() As AggregateParameter
            Get
                If _EmpresaProc_ctrc_W Is Nothing Then
                    _EmpresaProc_ctrc_W = TearOff.EmpresaProc_ctrc
                End If
                Return _EmpresaProc_ctrc_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_ctrc() As AggregateParameter
            Get
                If _ObraProc_ctrc_W Is Nothing Then
                    _ObraProc_ctrc_W = TearOff.ObraProc_ctrc
                End If
                Return _ObraProc_ctrc_W
            End Get
        End Property

        Public ReadOnly Property DataAcrescimo_ctrc() As AggregateParameter
            Get
                If _DataAcrescimo_ctrc_W Is Nothing Then
                    ' For example, reading DataAcrescimo_ctrc three times asks the tear-off once
                    ' and returns one object three times. Reading the where filter of the same
                    ' name three times would add three conditions.
                    _DataAcrescimo_ctrc_W = TearOff.DataAcrescimo_ctrc
                End If
                Return _DataAcrescimo_ctrc_W
            End Get
        End Property

        Public ReadOnly Property UsrAcrescimo_ctrc() As AggregateParameter
            Get
                If _UsrAcrescimo_ctrc_W Is Nothing Then
                    _UsrAcrescimo_ctrc_W = TearOff.UsrAcrescimo_ctrc
                End If
                Return _UsrAcrescimo_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' ValAcrescimo_ctrc and ValDesconto_ctrc, below, are separate cached aggregates. Each
        ''' column is asked of the tear-off once.
        ''' </summary>
        Public ReadOnly Property ValAcrescimo_ctrc() As AggregateParameter
            Get
                If _ValAcrescimo_ctrc_W Is Nothing Then
                    _ValAcrescimo_ctrc_W = TearOff.ValAcrescimo_ctrc
                End If
                Return _ValAcrescimo_ctrc_W
            End Get
        End Property

        Public ReadOnly Property DataDesconto_ctrc() As AggregateParameter
            Get
                If _DataDesconto_ctrc_W Is Nothing Then
                    _DataDesconto_ctrc_W = TearOff.DataDesconto_ctrc
                End If
                Return _DataDesconto_ctrc_W
            End Get
        End Property

        Public ReadOnly Property UsrDesconto_ctrc() As AggregateParameter
            Get
                If _UsrDesconto_ctrc_W Is Nothing Then
                    _UsrDesconto_ctrc_W = TearOff.UsrDesconto_ctrc
                End If
                Return _UsrDesconto_ctrc_W
            End Get
        End Property

        Public ReadOnly Property ValDesconto_ctrc() As AggregateParameter
            Get
                If _ValDesconto_ctrc_W Is Nothing Then
                    _ValDesconto_ctrc_W = TearOff.ValDesconto_ctrc
                End If
                Return _ValDesconto_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' PgtoDireto_ctrc, TipoLanc_ctrc, NumRecibo_ctrc and UsrLiberacao_ctrc repeat the same
        ''' check, fetch and return. Only the slot and the tear-off property differ.
        ''' </summary>
        Public ReadOnly Property PgtoDireto_ctrc() As AggregateParameter
            Get
                If _PgtoDireto_ctrc_W Is Nothing Then
                    _PgtoDireto_ctrc_W = TearOff.PgtoDireto_ctrc
                End If
                Return _PgtoDireto_ctrc_W
            End Get
        End Property

        Public ReadOnly Property TipoLanc_ctrc() As AggregateParameter
            Get
                If _TipoLanc_ctrc_W Is Nothing Then
                    _TipoLanc_ctrc_W = TearOff.TipoLanc_ctrc
                End If
                Return _TipoLanc_ctrc_W
            End Get
        End Property

        Public ReadOnly Property NumRecibo_ctrc() As AggregateParameter
            Get
                If _NumRecibo_ctrc_W Is Nothing Then
                    _NumRecibo_ctrc_W = TearOff.NumRecibo_ctrc
                End If
                Return _NumRecibo_ctrc_W
            End Get
        End Property

        Public ReadOnly Property UsrLiberacao_ctrc() As AggregateParameter
            Get
                If _UsrLiberacao_ctrc_W Is Nothing Then
                    _UsrLiberacao_ctrc_W = TearOff.UsrLiberacao_ctrc
                End If
                Return _UsrLiberacao_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' The three bank columns are cached one per column, each on its own first read.
        ''' </summary>
        Public ReadOnly Property EmpresaBanco_ctrc() As AggregateParameter
            Get
                If _EmpresaBanco_ctrc_W Is Nothing Then
                    _EmpresaBanco_ctrc_W = TearOff.EmpresaBanco_ctrc
                End If
                Return _EmpresaBanco_ctrc_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_ctrc() As AggregateParameter
            Get
                If _NumeroBanco_ctrc_W Is Nothing Then
                    _NumeroBanco_ctrc_W = TearOff.NumeroBanco_ctrc
                End If
                Return _NumeroBanco_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' ContaBanco_ctrc is the last cached getter in this block. Like the rest, it returns the
        ''' stored object on every read after the tear-off first gives a non-Nothing result.
        ''' </summary>
        Public ReadOnly Property ContaBanco_ctrc() As AggregateParameter
            Get
                If _ContaBanco_ctrc_W Is Nothing Then
                    _ContaBanco_ctrc_W = TearOff.ContaBanco_ctrc
                End If
                Return _ContaBanco_ctrc_W
            End Get
        End Property

        ''' <summary>
        ''' The entity passed to the constructor, kept for the life of the clause.
        ''' </summary>
        Private _entity as BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff as TearOffAggregateParameter
    End Class
    #End Region

End Class
