' Adds query-building members to the _ContasReceber entity: equality filters for single columns,
' and cached aggregate parameters for single columns. In WhereClause.TearOffWhereParameter, each
' property builds a WhereParameter from a column name and the matching Parameters entry. It
' registers that parameter on the owning entity's Query for the entity's QuerySource before
' returning it, so reading the property is itself what adds the filter. AggregateClause holds a
' BusinessEntity and lazily creates one TearOffAggregateParameter bound to itself. Each column
' property asks that shared tear-off for its parameter once and keeps the result in a private _W
' field, so later reads return the same object.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
    Inherits SqlClientEntity

    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Each read builds a new equality filter on ContaBanco_prc and registers it. Reading
            ''' the property twice creates and registers two separate WhereParameter objects, so
            ''' read it once and keep the returned reference.
            ''' </summary>
            Public ReadOnly Property ContaBanco_prc() As WhereParameter
                Get
                    ' The string literal is the column name given to WhereParameter and must name
                    ' the same column as the Parameters entry beside it. Renaming one without the
                    ' other pairs a name with the wrong parameter.
                    Dim where As WhereParameter = New WhereParameter("ContaBanco_prc", Parameters.ContaBanco_prc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller sees the object,
                    ' so the filter is handed to the entity's Query even if the return value is
                    ' discarded. The entity is reached through this tear-off's _clause link, and
                    ' the parameter is scoped to the entity's QuerySource.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the instance that was just registered, not a second copy built for
                    ' the caller.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern for NumPcb_prc. For example, two reads give two WhereParameter objects,
            ''' and both are passed to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property NumPcb_prc() As WhereParameter
                Get
                    ' Operand.Equal is fixed here, so every filter built by this property starts
                    ' as an equality test.
                    Dim where As WhereParameter = New WhereParameter("NumPcb_prc", Parameters.NumPcb_prc, WhereParameter.Operand.Equal)
                    ' Adding before returning means that constructing the filter and attaching it
                    ' to the query cannot be separated by the caller.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on DataSegJuros_prc, built and registered on every read.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_prc() As WhereParameter
                Get
                    ' Name and Parameters entry must stay in step, as in ContaBanco_prc above.
                    Dim where As WhereParameter = New WhereParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc, WhereParameter.Operand.Equal)
                    ' Uses the same entity and QuerySource as the other tear-off filters, so all
                    ' filters from one clause land in one query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on PorcSegJuros_prc; each read adds one more registered condition.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_prc() As WhereParameter
                Get
                    ' Pairs the PorcSegJuros_prc column name with its Parameters definition under
                    ' Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CarenciaAtraso_prc, registered as a side effect of the read.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_prc() As WhereParameter
                Get
                    ' The literal and the Parameters member both read CarenciaAtraso_prc; keep
                    ' them identical when editing.
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CarenciaAtrasoCorrecao_prc. It is a separate column from
            ''' CarenciaAtraso_prc, so each gets its own parameter.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc, WhereParameter.Operand.Equal)
                    ' Registers on the entity's Query under its QuerySource before the value is
                    ' returned.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CobrarJurosProRata_prc, added to the query on each read.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_prc() As WhereParameter
                Get
                    ' Builds the parameter from the column name and the matching Parameters entry
                    ' with an Equal operand.
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on TipoSeguro_prc; repeated reads register repeated conditions.
            ''' </summary>
            Public ReadOnly Property TipoSeguro_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TipoSeguro_prc", Parameters.TipoSeguro_prc, WhereParameter.Operand.Equal)
                    ' Attaching to the query happens here, not when the caller later uses the
                    ' returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CobrarJurosProRataPrimeiroMes_prc, kept distinct from
            ''' CobrarJurosProRata_prc by its own name and Parameters entry.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As WhereParameter
                Get
                    ' The long column name must match its Parameters member exactly for the pair
                    ' to describe one column.
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on CapDescontoCondicional_prc, registered on read.
            ''' </summary>
            Public ReadOnly Property CapDescontoCondicional_prc() As WhereParameter
                Get
                    ' Same construction as the other filters, with only the column name and
                    ' Parameters member changed.
                    Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equality filter on NumMdrPreferencial_prc, the last tear-off filter here. Like the
            ''' others, every read both creates and registers a parameter.
            ''' </summary>
            Public ReadOnly Property NumMdrPreferencial_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc, WhereParameter.Operand.Equal)
                    ' Registers through the clause's entity, so the filter belongs to whichever
                    ' entity owns this WhereClause.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class

    <ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Binds the clause to the entity whose aggregates it describes. Only the entity is stored
        ''' here; the tear-off and the column caches are created later, on first read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Keeps the entity in _entity, declared further down among the cache fields.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates one TearOffAggregateParameter per clause on first read and returns that same
        ''' instance afterwards. Every column property below goes through it, so they all share one
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The Nothing test limits creation to once per clause; without it, each column
                ' read would get a new tear-off.
                If _tearOff Is Nothing Then
                    ' The tear-off is constructed with this clause (Me), not with the entity
                    ' directly.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Returns the cached tear-off whether it was just made or already existed.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Backing field for TearOff; it stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Cache for NumParc_Prc. It starts as Nothing so that the first read of the property fills
        ''' it from the tear-off.
        ''' </summary>
        Private _NumParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Trace: the first read finds _NumParc_Prc_W Nothing, reads TearOff (creating it if this
        ''' is the clause's first use), stores TearOff.NumParc_Prc and returns it. A second read
        ''' skips both steps and returns the same AggregateParameter.
        ''' </summary>
        Public ReadOnly Property NumParc_Prc() As AggregateParameter
            Get
                ' If the tear-off ever yields Nothing, the field stays Nothing and the next read
                ' asks the tear-off again.
                If _NumParc_Prc_W Is Nothing Then
                    _NumParc_Prc_W = TearOff.NumParc_Prc
                End If

                Return _NumParc_Prc_W
            End Get
        End Property

        Private _Tipo_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Tipo_Prc, filled from the shared tear-off on first read only.
        ''' </summary>
        Public ReadOnly Property Tipo_Prc() As AggregateParameter
            Get
                If _Tipo_Prc_W Is Nothing Then
                    ' Reading TearOff here may create the tear-off, so the first column read on a
                    ' clause does two lazy initialisations.
                    _Tipo_Prc_W = TearOff.Tipo_Prc
                End If

                Return _Tipo_Prc_W
            End Get
        End Property

        Private _NumParcGer_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for NumParcGer_Prc; later reads return the stored instance.
        ''' </summary>
        Public ReadOnly Property NumParcGer_Prc() As AggregateParameter
            Get
                If _NumParcGer_Prc_W Is Nothing Then
                    _NumParcGer_Prc_W = TearOff.NumParcGer_Prc
                End If

                Return _NumParcGer_Prc_W
            End Get
        End Property

        Private _Empresa_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Empresa_prc, obtained once from TearOff.
        ''' </summary>
        Public ReadOnly Property Empresa_prc() As AggregateParameter
            Get
                If _Empresa_prc_W Is Nothing Then
                    _Empresa_prc_W = TearOff.Empresa_prc
                End If

                Return _Empresa_prc_W
            End Get
        End Property

        Private _Obra_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Obra_Prc. Reading Obra_Prc and then Empresa_prc uses the same
        ''' tear-off but fills two independent caches.
        ''' </summary>
        Public ReadOnly Property Obra_Prc() As AggregateParameter
            Get
                If _Obra_Prc_W Is Nothing Then
                    _Obra_Prc_W = TearOff.Obra_Prc
                End If

                Return _Obra_Prc_W
            End Get
        End Property

        Private _NumVend_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for NumVend_prc, filled lazily.
        ''' </summary>
        Public ReadOnly Property NumVend_prc() As AggregateParameter
            Get
                If _NumVend_prc_W Is Nothing Then
                    _NumVend_prc_W = TearOff.NumVend_prc
                End If

                Return _NumVend_prc_W
            End Get
        End Property

        Private _Data_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Data_Prc; the same object comes back on every read after the first.
        ''' </summary>
        Public ReadOnly Property Data_Prc() As AggregateParameter
            Get
                If _Data_Prc_W Is Nothing Then
                    _Data_Prc_W = TearOff.Data_Prc
                End If

                Return _Data_Prc_W
            End Get
        End Property

        Private _Valor_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Valor_Prc. Any settings a caller makes on it persist across reads
        ''' because the instance is not rebuilt.
        ''' </summary>
        Public ReadOnly Property Valor_Prc() As AggregateParameter
            Get
                If _Valor_Prc_W Is Nothing Then
                    _Valor_Prc_W = TearOff.Valor_Prc
                End If

                Return _Valor_Prc_W
            End Get
        End Property

        Private _Status_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Status_Prc, taken from the tear-off on first access.
        ''' </summary>
        Public ReadOnly Property Status_Prc() As AggregateParameter
            Get
                If _Status_Prc_W Is Nothing Then
                    _Status_Prc_W = TearOff.Status_Prc
                End If

                Return _Status_Prc_W
            End Get
        End Property

        Private _EmBanco_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for EmBanco_Prc, stored in _EmBanco_Prc_W after the first read.
        ''' </summary>
        Public ReadOnly Property EmBanco_Prc() As AggregateParameter
            Get
                If _EmBanco_Prc_W Is Nothing Then
                    _EmBanco_Prc_W = TearOff.EmBanco_Prc
                End If

                Return _EmBanco_Prc_W
            End Get
        End Property

        Private _Origem_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Origem_Prc, filled lazily from TearOff.
        ''' </summary>
        Public ReadOnly Property Origem_Prc() As AggregateParameter
            Get
                If _Origem_Prc_W Is Nothing Then
                    _Origem_Prc_W = TearOff.Origem_Prc
                End If

                Return _Origem_Prc_W
            End Get
        End Property

        Private _Cliente_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Cliente_Prc; one tear-off lookup per clause.
        ''' </summary>
        Public ReadOnly Property Cliente_Prc() As AggregateParameter
            Get
                If _Cliente_Prc_W Is Nothing Then
                    _Cliente_Prc_W = TearOff.Cliente_Prc
                End If

                Return _Cliente_Prc_W
            End Get
        End Property

        Private _DataPror_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DataPror_Prc, following the Nothing-check-then-fill pattern.
        ''' </summary>
        Public ReadOnly Property DataPror_Prc() As AggregateParameter
            Get
                If _DataPror_Prc_W Is Nothing Then
                    _DataPror_Prc_W = TearOff.DataPror_Prc
                End If

                Return _DataPror_Prc_W
            End Get
        End Property

        Private _JurosParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for JurosParc_Prc.
        ''' </summary>
        Public ReadOnly Property JurosParc_Prc() As AggregateParameter
            Get
                If _JurosParc_Prc_W Is Nothing Then
                    _JurosParc_Prc_W = TearOff.JurosParc_Prc
                End If

                Return _JurosParc_Prc_W
            End Get
        End Property

        Private _ComoParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for ComoParc_Prc, returned unchanged once set.
        ''' </summary>
        Public ReadOnly Property ComoParc_Prc() As AggregateParameter
            Get
                If _ComoParc_Prc_W Is Nothing Then
                    _ComoParc_Prc_W = TearOff.ComoParc_Prc
                End If

                Return _ComoParc_Prc_W
            End Get
        End Property

        Private _IdxReaj_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for IdxReaj_Prc, fetched from TearOff on first read.
        ''' </summary>
        Public ReadOnly Property IdxReaj_Prc() As AggregateParameter
            Get
                If _IdxReaj_Prc_W Is Nothing Then
                    _IdxReaj_Prc_W = TearOff.IdxReaj_Prc
                End If

                Return _IdxReaj_Prc_W
            End Get
        End Property

        Private _AmortParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for AmortParc_Prc.
        ''' </summary>
        Public ReadOnly Property AmortParc_Prc() As AggregateParameter
            Get
                If _AmortParc_Prc_W Is Nothing Then
                    _AmortParc_Prc_W = TearOff.AmortParc_Prc
                End If

                Return _AmortParc_Prc_W
            End Get
        End Property

        Private _BegEndParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for BegEndParc_Prc, filled on first use.
        ''' </summary>
        Public ReadOnly Property BegEndParc_Prc() As AggregateParameter
            Get
                If _BegEndParc_Prc_W Is Nothing Then
                    _BegEndParc_Prc_W = TearOff.BegEndParc_Prc
                End If

                Return _BegEndParc_Prc_W
            End Get
        End Property

        Private _DtIdxParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DtIdxParc_Prc; the first read triggers the tear-off lookup.
        ''' </summary>
        Public ReadOnly Property DtIdxParc_Prc() As AggregateParameter
            Get
                If _DtIdxParc_Prc_W Is Nothing Then
                    _DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
                End If

                Return _DtIdxParc_Prc_W
            End Get
        End Property

        Private _DtJurParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DtJurParc_Prc.
        ''' </summary>
        Public ReadOnly Property DtJurParc_Prc() As AggregateParameter
            Get
                If _DtJurParc_Prc_W Is Nothing Then
                    _DtJurParc_Prc_W = TearOff.DtJurParc_Prc
                End If

                Return _DtJurParc_Prc_W
            End Get
        End Property

        Private _Cap_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Cap_Prc, held in _Cap_Prc_W after the first read.
        ''' </summary>
        Public ReadOnly Property Cap_Prc() As AggregateParameter
            Get
                If _Cap_Prc_W Is Nothing Then
                    _Cap_Prc_W = TearOff.Cap_Prc
                End If

                Return _Cap_Prc_W
            End Get
        End Property

        Private _TotParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for TotParc_Prc. It is separate from TotParcGrupo_prc further down,
        ''' which has its own cache.
        ''' </summary>
        Public ReadOnly Property TotParc_Prc() As AggregateParameter
            Get
                If _TotParc_Prc_W Is Nothing Then
                    _TotParc_Prc_W = TearOff.TotParc_Prc
                End If

                Return _TotParc_Prc_W
            End Get
        End Property

        Private _DtParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DtParc_Prc.
        ''' </summary>
        Public ReadOnly Property DtParc_Prc() As AggregateParameter
            Get
                If _DtParc_Prc_W Is Nothing Then
                    _DtParc_Prc_W = TearOff.DtParc_Prc
                End If

                Return _DtParc_Prc_W
            End Get
        End Property

        Private _ValorResiduo_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for ValorResiduo_Prc, obtained once.
        ''' </summary>
        Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter
            Get
                If _ValorResiduo_Prc_W Is Nothing Then
                    _ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
                End If

                Return _ValorResiduo_Prc_W
            End Get
        End Property

        Private _GrupoIdx_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for GrupoIdx_Prc.
        ''' </summary>
        Public ReadOnly Property GrupoIdx_Prc() As AggregateParameter
            Get
                If _GrupoIdx_Prc_W Is Nothing Then
                    _GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
                End If

                Return _GrupoIdx_Prc_W
            End Get
        End Property

        Private _GrupoParc_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for GrupoParc_Prc, filled lazily from TearOff.
        ''' </summary>
        Public ReadOnly Property GrupoParc_Prc() As AggregateParameter
            Get
                If _GrupoParc_Prc_W Is Nothing Then
                    _GrupoParc_Prc_W = TearOff.GrupoParc_Prc
                End If

                Return _GrupoParc_Prc_W
            End Get
        End Property

        Private _StatusCbr_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for StatusCbr_Prc, separate from Status_Prc above.
        ''' </summary>
        Public ReadOnly Property StatusCbr_Prc() As AggregateParameter
            Get
                If _StatusCbr_Prc_W Is Nothing Then
                    _StatusCbr_Prc_W = TearOff.StatusCbr_Prc
                End If

                Return _StatusCbr_Prc_W
            End Get
        End Property

        Private _CapCorrecaoAtr_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapCorrecaoAtr_Prc.
        ''' </summary>
        Public ReadOnly Property CapCorrecaoAtr_Prc() As AggregateParameter
            Get
                If _CapCorrecaoAtr_Prc_W Is Nothing Then
                    _CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
                End If

                Return _CapCorrecaoAtr_Prc_W
            End Get
        End Property

        Private _CapJuros_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapJuros_Prc, fetched once per clause.
        ''' </summary>
        Public ReadOnly Property CapJuros_Prc() As AggregateParameter
            Get
                If _CapJuros_Prc_W Is Nothing Then
                    _CapJuros_Prc_W = TearOff.CapJuros_Prc
                End If

                Return _CapJuros_Prc_W
            End Get
        End Property

        Private _CapCorrecao_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapCorrecao_Prc; it does not share a cache with CapCorrecaoAtr_Prc.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_Prc() As AggregateParameter
            Get
                If _CapCorrecao_Prc_W Is Nothing Then
                    _CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
                End If

                Return _CapCorrecao_Prc_W
            End Get
        End Property

        Private _CapMulta_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapMulta_Prc.
        ''' </summary>
        Public ReadOnly Property CapMulta_Prc() As AggregateParameter
            Get
                If _CapMulta_Prc_W Is Nothing Then
                    _CapMulta_Prc_W = TearOff.CapMulta_Prc
                End If

                Return _CapMulta_Prc_W
            End Get
        End Property

        Private _CapJurosAtr_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapJurosAtr_Prc, filled on first access.
        ''' </summary>
        Public ReadOnly Property CapJurosAtr_Prc() As AggregateParameter
            Get
                If _CapJurosAtr_Prc_W Is Nothing Then
                    _CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
                End If

                Return _CapJurosAtr_Prc_W
            End Get
        End Property

        Private _CapAcrescimo_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapAcrescimo_Prc.
        ''' </summary>
        Public ReadOnly Property CapAcrescimo_Prc() As AggregateParameter
            Get
                If _CapAcrescimo_Prc_W Is Nothing Then
                    _CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
                End If

                Return _CapAcrescimo_Prc_W
            End Get
        End Property

        Private _CapDesconto_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapDesconto_Prc, independent of the other CapDesconto caches below.
        ''' </summary>
        Public ReadOnly Property CapDesconto_Prc() As AggregateParameter
            Get
                If _CapDesconto_Prc_W Is Nothing Then
                    _CapDesconto_Prc_W = TearOff.CapDesconto_Prc
                End If

                Return _CapDesconto_Prc_W
            End Get
        End Property

        Private _Anexos_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Anexos_Prc.
        ''' </summary>
        Public ReadOnly Property Anexos_Prc() As AggregateParameter
            Get
                If _Anexos_Prc_W Is Nothing Then
                    _Anexos_Prc_W = TearOff.Anexos_Prc
                End If

                Return _Anexos_Prc_W
            End Get
        End Property

        Private _CapDescontoAntec_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapDescontoAntec_Prc, filled lazily.
        ''' </summary>
        Public ReadOnly Property CapDescontoAntec_Prc() As AggregateParameter
            Get
                If _CapDescontoAntec_Prc_W Is Nothing Then
                    _CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
                End If

                Return _CapDescontoAntec_Prc_W
            End Get
        End Property

        Private _CapTaxaBol_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapTaxaBol_prc.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_prc() As AggregateParameter
            Get
                If _CapTaxaBol_prc_W Is Nothing Then
                    _CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
                End If

                Return _CapTaxaBol_prc_W
            End Get
        End Property

        Private _ValorTaxaBol_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for ValorTaxaBol_prc, fetched from the tear-off once.
        ''' </summary>
        Public ReadOnly Property ValorTaxaBol_prc() As AggregateParameter
            Get
                If _ValorTaxaBol_prc_W Is Nothing Then
                    _ValorTaxaBol_prc_W = TearOff.ValorTaxaBol_prc
                End If

                Return _ValorTaxaBol_prc_W
            End Get
        End Property

        Private _NumCtp_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for NumCtp_prc.
        ''' </summary>
        Public ReadOnly Property NumCtp_prc() As AggregateParameter
            Get
                If _NumCtp_prc_W Is Nothing Then
                    _NumCtp_prc_W = TearOff.NumCtp_prc
                End If

                Return _NumCtp_prc_W
            End Get
        End Property

        Private _OrigemCusta_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for OrigemCusta_prc, distinct from Origem_Prc.
        ''' </summary>
        Public ReadOnly Property OrigemCusta_prc() As AggregateParameter
            Get
                If _OrigemCusta_prc_W Is Nothing Then
                    _OrigemCusta_prc_W = TearOff.OrigemCusta_prc
                End If

                Return _OrigemCusta_prc_W
            End Get
        End Property

        Private _CobrarMulta_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarMulta_prc.
        ''' </summary>
        Public ReadOnly Property CobrarMulta_prc() As AggregateParameter
            Get
                If _CobrarMulta_prc_W Is Nothing Then
                    _CobrarMulta_prc_W = TearOff.CobrarMulta_prc
                End If

                Return _CobrarMulta_prc_W
            End Get
        End Property

        Private _CobrarJurosAtr_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarJurosAtr_prc, filled on first read.
        ''' </summary>
        Public ReadOnly Property CobrarJurosAtr_prc() As AggregateParameter
            Get
                If _CobrarJurosAtr_prc_W Is Nothing Then
                    _CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
                End If

                Return _CobrarJurosAtr_prc_W
            End Get
        End Property

        Private _CobrarTxAdm_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarTxAdm_prc.
        ''' </summary>
        Public ReadOnly Property CobrarTxAdm_prc() As AggregateParameter
            Get
                If _CobrarTxAdm_prc_W Is Nothing Then
                    _CobrarTxAdm_prc_W = TearOff.CobrarTxAdm_prc
                End If

                Return _CobrarTxAdm_prc_W
            End Get
        End Property

        Private _CobrarImposto_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarImposto_prc.
        ''' </summary>
        Public ReadOnly Property CobrarImposto_prc() As AggregateParameter
            Get
                If _CobrarImposto_prc_W Is Nothing Then
                    _CobrarImposto_prc_W = TearOff.CobrarImposto_prc
                End If

                Return _CobrarImposto_prc_W
            End Get
        End Property

        Private _CobrarCorrecao_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarCorrecao_prc, returned as-is after the first read.
        ''' </summary>
        Public ReadOnly Property CobrarCorrecao_prc() As AggregateParameter
            Get
                If _CobrarCorrecao_prc_W Is Nothing Then
                    _CobrarCorrecao_prc_W = TearOff.CobrarCorrecao_prc
                End If

                Return _CobrarCorrecao_prc_W
            End Get
        End Property

        Private _CobrarCPMF_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CobrarCPMF_prc.
        ''' </summary>
        Public ReadOnly Property CobrarCPMF_prc() As AggregateParameter
            Get
                If _CobrarCPMF_prc_W Is Nothing Then
                    _CobrarCPMF_prc_W = TearOff.CobrarCPMF_prc
                End If

                Return _CobrarCPMF_prc_W
            End Get
        End Property

        Private _RepassarLocador_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for RepassarLocador_prc.
        ''' </summary>
        Public ReadOnly Property RepassarLocador_prc() As AggregateParameter
            Get
                If _RepassarLocador_prc_W Is Nothing Then
                    _RepassarLocador_prc_W = TearOff.RepassarLocador_prc
                End If

                Return _RepassarLocador_prc_W
            End Get
        End Property

        Private _ValDescontoCusta_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for ValDescontoCusta_prc.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_prc() As AggregateParameter
            Get
                If _ValDescontoCusta_prc_W Is Nothing Then
                    _ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
                End If

                Return _ValDescontoCusta_prc_W
            End Get
        End Property

        Private _CapDescontoCusta_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for CapDescontoCusta_prc, filled lazily.
        ''' </summary>
        Public ReadOnly Property CapDescontoCusta_prc() As AggregateParameter
            Get
                If _CapDescontoCusta_prc_W Is Nothing Then
                    _CapDescontoCusta_prc_W = TearOff.CapDescontoCusta_prc
                End If

                Return _CapDescontoCusta_prc_W
            End Get
        End Property

        Private _ValDescontoImposto_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for ValDescontoImposto_prc.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_prc() As AggregateParameter
            Get
                If _ValDescontoImposto_prc_W Is Nothing Then
                    _ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
                End If

                Return _ValDescontoImposto_prc_W
            End Get
        End Property

        Private _TotParcGrupo_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for TotParcGrupo_prc, obtained once from TearOff.
        ''' </summary>
        Public ReadOnly Property TotParcGrupo_prc() As AggregateParameter
            Get
                If _TotParcGrupo_prc_W Is Nothing Then
                    _TotParcGrupo_prc_W = TearOff.TotParcGrupo_prc
                End If

                Return _TotParcGrupo_prc_W
            End Get
        End Property

        Private _DataCad_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DataCad_Prc.
        ''' </summary>
        Public ReadOnly Property DataCad_Prc() As AggregateParameter
            Get
                If _DataCad_Prc_W Is Nothing Then
                    _DataCad_Prc_W = TearOff.DataCad_Prc
                End If

                Return _DataCad_Prc_W
            End Get
        End Property

        Private _DtJurosComJuros_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for DtJurosComJuros_Prc.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_Prc() As AggregateParameter
            Get
                If _DtJurosComJuros_Prc_W Is Nothing Then
                    _DtJurosComJuros_Prc_W = TearOff.DtJurosComJuros_Prc
                End If

                Return _DtJurosComJuros_Prc_W
            End Get
        End Property

        Private _Obs_Prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cached aggregate for Obs_Prc, the last property here that follows the cache-then-return
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property Obs_Prc() As AggregateParameter
            Get
                If _Obs_Prc_W Is Nothing Then
                    _Obs_Prc_W = TearOff.Obs_Prc
                End If

                Return _Obs_Prc_W
            End Get
        End Property

        ''' <summary>
        ''' Cache field for DataIniPeriodoAluguel_prc, initialised to Nothing like the caches above.
        ''' </summary>
        Private _DataIniPeriodoAluguel_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Holds the BusinessEntity given to the constructor. It sits among the cache fields but is
        ''' the only one here that is not an AggregateParameter.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Cache field for CapRepasse_Prc, starting as Nothing.
        ''' </summary>
        Private _CapRepasse_Prc_W As AggregateParameter = Nothing

        Private _NumeroBanco_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cache fields from here down cover the columns that TearOffWhereParameter exposes as
        ''' filters above; each starts as Nothing.
        ''' </summary>
        Private _ContaBanco_prc_W As AggregateParameter = Nothing

        Private _NumPcb_prc_W As AggregateParameter = Nothing

        Private _DataSegJuros_prc_W As AggregateParameter = Nothing

        Private _PorcSegJuros_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc get separate caches, mirroring their
        ''' separate filters.
        ''' </summary>
        Private _CarenciaAtraso_prc_W As AggregateParameter = Nothing

        Private _CarenciaAtrasoCorrecao_prc_W As AggregateParameter = Nothing

        Private _CobrarJurosProRata_prc_W As AggregateParameter = Nothing

        Private _TipoSeguro_prc_W As AggregateParameter = Nothing

        Private _CobrarJurosProRataPrimeiroMes_prc_W As AggregateParameter = Nothing

        Private _CapDescontoCondicional_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Cache field for NumMdrPreferencial_prc, also starting as Nothing.
        ''' </summary>
        Private _NumMdrPreferencial_prc_W As AggregateParameter = Nothing

    End Class

End Class
