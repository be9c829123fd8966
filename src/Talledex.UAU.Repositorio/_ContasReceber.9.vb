' Builds equality filters on the entity's query and caches each one, so that a filter is
' registered with the query once per reset cycle. A WhereClause property returns its cached
' WhereParameter. When that cache is Nothing, the property reads the matching property on TearOff.
' TearOff's getter constructs a new WhereParameter from the column name, the matching Parameters
' entry and the Equal operand, and adds it to the entity's Query under QuerySource.
' WhereClauseReset sets every cached field to Nothing and then flushes the query's where
' parameters, so the next property read builds and registers a fresh filter.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceber
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "CapDescontoCondicional_prc"
        ''' <summary>
        ''' Returns the CapDescontoCondicional_prc filter and creates it lazily. A read that finds
        ''' the cached field Nothing, such as the first read after WhereClauseReset, goes through
        ''' TearOff, which both builds and registers the parameter. Later reads return that same
        ''' object and make no registration call. Example: reading this property three times in a
        ''' row calls AddWhereParemeter once, not three times.
        ''' </summary>
        Public ReadOnly Property CapDescontoCondicional_prc() As WhereParameter
            Get
                ' This Nothing check limits registration to once per cycle. TearOff's getter calls
                ' AddWhereParemeter on every read, so reading TearOff directly instead of this
                ' property would register the filter again each time.
                If _CapDescontoCondicional_prc_W Is Nothing Then
                    ' The tear-off getter runs during this assignment. That one step builds the
                    ' parameter and adds it to the entity's query before the result is stored in
                    ' the cache field.
                    _CapDescontoCondicional_prc_W = TearOff.CapDescontoCondicional_prc
                End If
                ' Hands back the cached instance. It stays the same object until WhereClauseReset
                ' sets the field back to Nothing.
                Return _CapDescontoCondicional_prc_W
            End Get
        End Property
#End Region

#Region "NumMdrPreferencial_prc"
        ''' <summary>
        ''' Uses the same lazy-cache pattern as CapDescontoCondicional_prc, but for
        ''' NumMdrPreferencial_prc. Each property keeps its own cache field, so reading one never
        ''' builds or registers the other.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_prc() As WhereParameter
            Get
                ' The filter is created only when this field is Nothing, which holds again after
                ' every WhereClauseReset.
                If _NumMdrPreferencial_prc_W Is Nothing Then
                    ' Reading the tear-off property adds the new parameter to the query as a side
                    ' effect, so this branch runs at most once between resets.
                    _NumMdrPreferencial_prc_W = TearOff.NumMdrPreferencial_prc
                End If
                Return _NumMdrPreferencial_prc_W
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Returns the clause to a state with no cached filters and no registered where parameters.
        ''' Both halves are needed. Clearing only the fields would leave the old parameters in the
        ''' query. Flushing only the query would leave cached objects that the properties would keep
        ''' returning without registering them again, so filters the caller believes are set would
        ''' no longer be in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

#Region "1 - NumParc_Prc"
            ' Each assignment to Nothing makes the matching WhereClause property rebuild and
            ' re-register its parameter the next time it is read. A column left out of this list
            ' would keep returning an unregistered object after the flush below.
            _NumParc_Prc_W = Nothing
#End Region

#Region "2 - Tipo_Prc"
            _Tipo_Prc_W = Nothing
#End Region

#Region "3 - NumParcGer_Prc"
            _NumParcGer_Prc_W = Nothing
#End Region

#Region "4 - Empresa_prc"
            _Empresa_prc_W = Nothing
#End Region

#Region "5 - Obra_Prc"
            _Obra_Prc_W = Nothing
#End Region

#Region "6 - NumVend_prc"
            _NumVend_prc_W = Nothing
#End Region

#Region "7 - Data_Prc"
            _Data_Prc_W = Nothing
#End Region

#Region "8 - Valor_Prc"
            _Valor_Prc_W = Nothing
#End Region

#Region "9 - Status_Prc"
            _Status_Prc_W = Nothing
#End Region

#Region "EmBanco_Prc"
            ' Region labels are editor markers only. Their numbers do not affect the order or the
            ' effect of these assignments.
            _EmBanco_Prc_W = Nothing
#End Region

#Region "10 - Origem_Prc"
            _Origem_Prc_W = Nothing
#End Region

#Region "11 - Cliente_Prc"
            _Cliente_Prc_W = Nothing
#End Region

#Region "12 - DataPror_Prc"
            _DataPror_Prc_W = Nothing
#End Region

#Region "13 - JurosParc_Prc"
            _JurosParc_Prc_W = Nothing
#End Region

#Region "14 - ComoParc_Prc"
            _ComoParc_Prc_W = Nothing
#End Region

#Region "15 - IdxReaj_Prc"
            _IdxReaj_Prc_W = Nothing
#End Region

#Region "16 - AmortParc_Prc"
            _AmortParc_Prc_W = Nothing
#End Region

#Region "17 - BegEndParc_Prc"
            _BegEndParc_Prc_W = Nothing
#End Region

#Region "18 - DtIdxParc_Prc"
            _DtIdxParc_Prc_W = Nothing
#End Region

#Region "19 - DtJurParc_Prc"
            _DtJurParc_Prc_W = Nothing
#End Region

#Region "20 - Cap_Prc"
            ' Clearing a field on its own changes nothing in the query. The query is only affected
            ' when FlushWhereParameters runs at the end of this method.
            _Cap_Prc_W = Nothing
#End Region

#Region "21 - TotParc_Prc"
            _TotParc_Prc_W = Nothing
#End Region

#Region "22 - DtParc_Prc"
            _DtParc_Prc_W = Nothing
#End Region

#Region "23 - ValorResiduo_Prc"
            _ValorResiduo_Prc_W = Nothing
#End Region

#Region "24 - GrupoIdx_Prc"
            _GrupoIdx_Prc_W = Nothing
#End Region

#Region "25 - GrupoParc_Prc"
            _GrupoParc_Prc_W = Nothing
#End Region

#Region "26 - StatusCbr_Prc"
            _StatusCbr_Prc_W = Nothing
#End Region

#Region "27 - CapCorrecaoAtr_Prc"
            _CapCorrecaoAtr_Prc_W = Nothing
#End Region

#Region "28 - CapJuros_Prc"
            _CapJuros_Prc_W = Nothing
#End Region

#Region "29 - CapCorrecao_Prc"
            _CapCorrecao_Prc_W = Nothing
#End Region

#Region "30 - CapMulta_Prc"
            _CapMulta_Prc_W = Nothing
#End Region

#Region "31 - CapJurosAtr_Prc"
            _CapJurosAtr_Prc_W = Nothing
#End Region

#Region "32 - CapAcrescimo_Prc"
            _CapAcrescimo_Prc_W = Nothing
#End Region

#Region "33 - CapDesconto_Prc"
            _CapDesconto_Prc_W = Nothing
#End Region

#Region "34 - Anexos_Prc"
            _Anexos_Prc_W = Nothing
#End Region

#Region "35 - CapDescontoAntec_Prc"
            _CapDescontoAntec_Prc_W = Nothing
#End Region

#Region "36 - CapTaxaBol_prc"
            _CapTaxaBol_prc_W = Nothing
#End Region

#Region "37 - ValorTaxaBol_prc"
            _ValorTaxaBol_prc_W = Nothing
#End Region

#Region "38 - NumCtp_prc"
            _NumCtp_prc_W = Nothing
#End Region

#Region "39 - OrigemCusta_prc"
            _OrigemCusta_prc_W = Nothing
#End Region

#Region "40 - CobrarMulta_prc"
            _CobrarMulta_prc_W = Nothing
#End Region

#Region "41 - CobrarJurosAtr_prc"
            _CobrarJurosAtr_prc_W = Nothing
#End Region

#Region "42 - CobrarTxAdm_prc"
            _CobrarTxAdm_prc_W = Nothing
#End Region

#Region "43 - CobrarImposto_prc"
            _CobrarImposto_prc_W = Nothing
#End Region

#Region "44 - CobrarCorrecao_prc"
            _CobrarCorrecao_prc_W = Nothing
#End Region

#Region "45 - CobrarCPMF_prc"
            _CobrarCPMF_prc_W = Nothing
#End Region

#Region "46 - RepassarLocador_prc"
            _RepassarLocador_prc_W = Nothing
#End Region

#Region "47 - ValDescontoCusta_prc"
            _ValDescontoCusta_prc_W = Nothing
#End Region

#Region "48 - CapDescontoCusta_prc"
            _CapDescontoCusta_prc_W = Nothing
#End Region

#Region "49 - ValDescontoImposto_prc"
            _ValDescontoImposto_prc_W = Nothing
#End Region

#Region "50 - TotParcGrupo_prc"
            _TotParcGrupo_prc_W = Nothing
#End Region

#Region "51 - DataCad_Prc"
            _DataCad_Prc_W = Nothing
#End Region

#Region "52 - DtJurosComJuros_Prc"
            _DtJurosComJuros_Prc_W = Nothing
#End Region

#Region "53 - Obs_Prc"
            _Obs_Prc_W = Nothing
#End Region

#Region "54 - DataIniPeriodoAluguel_prc"
            _DataIniPeriodoAluguel_prc_W = Nothing
#End Region

#Region "55 - CapRepasse_Prc"
            _CapRepasse_Prc_W = Nothing
#End Region

#Region "56 - NumeroBanco_prc"
            _NumeroBanco_prc_W = Nothing
#End Region

#Region "ContaBanco_prc"
            _ContaBanco_prc_W = Nothing
#End Region

#Region "NumPcb_prc"
            _NumPcb_prc_W = Nothing
#End Region

#Region "DataSegJuros_prc"
            _DataSegJuros_prc_W = Nothing
#End Region

#Region "PorcSegJuros_prc"
            _PorcSegJuros_prc_W = Nothing
#End Region

#Region "CarenciaAtraso_prc"
            _CarenciaAtraso_prc_W = Nothing
#End Region

#Region "CarenciaAtrasoCorrecao_prc"
            _CarenciaAtrasoCorrecao_prc_W = Nothing
#End Region

#Region "CobrarJurosProRata_prc"
            _CobrarJurosProRata_prc_W = Nothing
#End Region

#Region "TipoSeguro_prc"
            _TipoSeguro_prc_W = Nothing
#End Region

#Region "CobrarJurosProRataPrimeiroMes_prc"
            _CobrarJurosProRataPrimeiroMes_prc_W = Nothing
#End Region

#Region "CapDescontoCondicional_prc"
            ' The two columns whose WhereClause properties appear at the top of this part of the
            ' class are cleared here as well, so a reset covers them like every other column.
            _CapDescontoCondicional_prc_W = Nothing
#End Region

#Region "NumMdrPreferencial_prc"
            ' This is the last cache field cleared before the flush. Every field must be Nothing
            ' before the query is emptied, so that no property still holds a parameter the query
            ' has dropped.
            _NumMdrPreferencial_prc_W = Nothing
#End Region

            ' The flush runs after all fields are cleared. Once it returns, each property starts a
            ' new cycle, and its next read registers a new parameter with the now-empty set of
            ' where parameters. If the call throws, the fields are already Nothing while the query
            ' may still hold its old parameters.
            Me._entity.Query.FlushWhereParameters()

        End Sub

#Region "Nested type: TearOffWhereParameter"
        <System.Runtime.InteropServices.ComVisible(False)> Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Back-reference to the clause passed to the constructor. Every getter reaches the
            ''' entity, its Query and its QuerySource through this field, so filters are always
            ''' registered on that clause's entity.
            ''' </summary>
            Private _clause As WhereClause

            ''' <summary>
            ''' Stores the clause without checking it. A Nothing argument is accepted here and fails
            ''' only later, when a getter dereferences _clause.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

#Region "1 - NumParc_Prc"
            ''' <summary>
            ''' Unlike the WhereClause properties, each getter in this class keeps no cache. It
            ''' builds a new WhereParameter on every read and registers it immediately, so two reads
            ''' produce two objects and two AddWhereParemeter calls.
            ''' </summary>
            Public ReadOnly Property NumParc_Prc() As WhereParameter
                Get
                    ' The first argument is the column name as a string literal, and the second is
                    ' the Parameters member for the same column. Nothing here checks that the two
                    ' agree, so renaming a column means changing both together. The operand is
                    ' fixed as Equal when the parameter is created.
                    Dim where As WhereParameter = New WhereParameter("NumParc_Prc", Parameters.NumParc_Prc, WhereParameter.Operand.Equal)
                    ' The parameter is added to the entity's query together with the entity's
                    ' QuerySource. Because this happens inside a getter, merely reading the
                    ' property changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returns the instance just registered. The WhereClause caches this object, so
                    ' the caller's later reads through the clause reach the parameter the query
                    ' received.
                    Return where
                End Get
            End Property
#End Region

#Region "3 - Tipo_Prc"
            ''' <summary>
            ''' Example: two reads of Tipo_Prc on the tear-off yield two separate WhereParameter
            ''' objects named "Tipo_Prc", and each is passed to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property Tipo_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Tipo_Prc", Parameters.Tipo_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "4 - NumParcGer_Prc"
            Public ReadOnly Property NumParcGer_Prc() As WhereParameter
                Get
                    ' The literal "NumParcGer_Prc" is passed exactly as written, casing included.
                    ' The member read from Parameters must refer to the same column.
                    Dim where As WhereParameter = New WhereParameter("NumParcGer_Prc", Parameters.NumParcGer_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "5 - Empresa_prc"
            ''' <summary>
            ''' A debugger evaluating this property, for example in a watch window, runs the getter
            ''' too and so registers an extra Empresa_prc filter on the query.
            ''' </summary>
            Public ReadOnly Property Empresa_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Empresa_prc", Parameters.Empresa_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "6 - Obra_Prc"
            Public ReadOnly Property Obra_Prc() As WhereParameter
                Get
                    ' The Obra_Prc parameter is built from Parameters.Obra_Prc. Whatever that
                    ' member supplies for the column is what the filter carries into the query.
                    Dim where As WhereParameter = New WhereParameter("Obra_Prc", Parameters.Obra_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "7 - NumVend_prc"
            Public ReadOnly Property NumVend_prc() As WhereParameter
                Get
                    ' Built with the same three arguments as the other getters. Only the literal
                    ' and the Parameters member change, and the operand stays Equal.
                    Dim where As WhereParameter = New WhereParameter("NumVend_prc", Parameters.NumVend_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "8 - Data_Prc"
            Public ReadOnly Property Data_Prc() As WhereParameter
                Get
                    ' Because the operand is Equal, this Data_Prc filter as built matches one
                    ' value, not a range.
                    Dim where As WhereParameter = New WhereParameter("Data_Prc", Parameters.Data_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "9 - Valor_Prc"
            Public ReadOnly Property Valor_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Valor_Prc", Parameters.Valor_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "10 - Status_Prc"
            ''' <summary>
            ''' Each read appends to the query rather than replacing an earlier Status_Prc filter.
            ''' The only removal shown in this class is the flush in WhereClauseReset.
            ''' </summary>
            Public ReadOnly Property Status_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Status_Prc", Parameters.Status_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "EmBanco_Prc"
            ''' <summary>
            ''' EmBanco_Prc follows the same construction and registration steps as the numbered
            ''' columns around it. Its region label simply carries no number.
            ''' </summary>
            Public ReadOnly Property EmBanco_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("EmBanco_Prc", Parameters.EmBanco_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "11 - Origem_Prc"
            Public ReadOnly Property Origem_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Origem_Prc", Parameters.Origem_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "12 - Cliente_Prc"
            Public ReadOnly Property Cliente_Prc() As WhereParameter
                Get
                    ' The name literal and the Parameters member both read Cliente_Prc. Changing
                    ' one without the other would leave the filter's name and its parameter out of
                    ' step.
                    Dim where As WhereParameter = New WhereParameter("Cliente_Prc", Parameters.Cliente_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "13 - DataPror_Prc"
            Public ReadOnly Property DataPror_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataPror_Prc", Parameters.DataPror_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "14 - JurosParc_Prc"
            Public ReadOnly Property JurosParc_Prc() As WhereParameter
                Get
                    ' Registration goes through _clause, so this filter lands on the query of the
                    ' clause given to the constructor, never on another entity's query.
                    Dim where As WhereParameter = New WhereParameter("JurosParc_Prc", Parameters.JurosParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "15 - ComoParc_Prc"
            Public ReadOnly Property ComoParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ComoParc_Prc", Parameters.ComoParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "16 - IdxReaj_Prc"
            Public ReadOnly Property IdxReaj_Prc() As WhereParameter
                Get
                    ' As with every tear-off getter, this getter does not check whether an
                    ' IdxReaj_Prc filter is already registered. Deduplication is left to the
                    ' caching in WhereClause.
                    Dim where As WhereParameter = New WhereParameter("IdxReaj_Prc", Parameters.IdxReaj_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "17 - AmortParc_Prc"
            Public ReadOnly Property AmortParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("AmortParc_Prc", Parameters.AmortParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "18 - BegEndParc_Prc"
            Public ReadOnly Property BegEndParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("BegEndParc_Prc", Parameters.BegEndParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "19 - DtIdxParc_Prc"
            Public ReadOnly Property DtIdxParc_Prc() As WhereParameter
                Get
                    ' The DtIdxParc_Prc parameter is created with Equal and returned, and any
                    ' later change to it goes through the returned object.
                    Dim where As WhereParameter = New WhereParameter("DtIdxParc_Prc", Parameters.DtIdxParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "20 - DtJurParc_Prc"
            Public ReadOnly Property DtJurParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtJurParc_Prc", Parameters.DtJurParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "21 - Cap_Prc"
            Public ReadOnly Property Cap_Prc() As WhereParameter
                Get
                    ' Cap_Prc uses the shortest name literal here, but the pattern is unchanged:
                    ' the name, the Parameters member, Equal, and then registration under
                    ' QuerySource.
                    Dim where As WhereParameter = New WhereParameter("Cap_Prc", Parameters.Cap_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "22 - TotParc_Prc"
            Public ReadOnly Property TotParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TotParc_Prc", Parameters.TotParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "23 - DtParc_Prc"
            Public ReadOnly Property DtParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtParc_Prc", Parameters.DtParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "24 - ValorResiduo_Prc"
            Public ReadOnly Property ValorResiduo_Prc() As WhereParameter
                Get
                    ' Example: a WhereClause property for ValorResiduo_Prc read twice, with a
                    ' reset between the reads, calls this getter twice, and the flush in between
                    ' removes the first parameter from the query.
                    Dim where As WhereParameter = New WhereParameter("ValorResiduo_Prc", Parameters.ValorResiduo_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "25 - GrupoIdx_Prc"
            Public ReadOnly Property GrupoIdx_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GrupoIdx_Prc", Parameters.GrupoIdx_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "26 - GrupoParc_Prc"
            Public ReadOnly Property GrupoParc_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("GrupoParc_Prc", Parameters.GrupoParc_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "27 - StatusCbr_Prc"
            Public ReadOnly Property StatusCbr_Prc() As WhereParameter
                Get
                    ' The StatusCbr_Prc filter is added under the same QuerySource as every other
                    ' filter, so all filters from one tear-off share a single source on the query.
                    Dim where As WhereParameter = New WhereParameter("StatusCbr_Prc", Parameters.StatusCbr_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "28 - CapCorrecaoAtr_Prc"
            Public ReadOnly Property CapCorrecaoAtr_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapCorrecaoAtr_Prc", Parameters.CapCorrecaoAtr_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "29 - CapJuros_Prc"
            Public ReadOnly Property CapJuros_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapJuros_Prc", Parameters.CapJuros_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "30 - CapCorrecao_Prc"
            Public ReadOnly Property CapCorrecao_Prc() As WhereParameter
                Get
                    ' The name literal is the only text tying this parameter to the
                    ' CapCorrecao_Prc column. The Parameters member supplies the rest.
                    Dim where As WhereParameter = New WhereParameter("CapCorrecao_Prc", Parameters.CapCorrecao_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "31 - CapMulta_Prc"
            Public ReadOnly Property CapMulta_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapMulta_Prc", Parameters.CapMulta_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "32 - CapJurosAtr_Prc"
            Public ReadOnly Property CapJurosAtr_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapJurosAtr_Prc", Parameters.CapJurosAtr_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "33 - CapAcrescimo_Prc"
            Public ReadOnly Property CapAcrescimo_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapAcrescimo_Prc", Parameters.CapAcrescimo_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "34 - CapDesconto_Prc"
            Public ReadOnly Property CapDesconto_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDesconto_Prc", Parameters.CapDesconto_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "35 - Anexos_Prc"
            Public ReadOnly Property Anexos_Prc() As WhereParameter
                Get
                    ' Anexos_Prc gets the same Equal filter as the numeric and date columns. This
                    ' class has no other operand for it.
                    Dim where As WhereParameter = New WhereParameter("Anexos_Prc", Parameters.Anexos_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "36 - CapDescontoAntec_Prc"
            Public ReadOnly Property CapDescontoAntec_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDescontoAntec_Prc", Parameters.CapDescontoAntec_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "37 - CapTaxaBol_prc"
            Public ReadOnly Property CapTaxaBol_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapTaxaBol_prc", Parameters.CapTaxaBol_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "38 - ValorTaxaBol_prc"
            Public ReadOnly Property ValorTaxaBol_prc() As WhereParameter
                Get
                    ' A new ValorTaxaBol_prc parameter is created on each read. Callers that need
                    ' one stable filter should read it through the cached WhereClause property.
                    Dim where As WhereParameter = New WhereParameter("ValorTaxaBol_prc", Parameters.ValorTaxaBol_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "39 - NumCtp_prc"
            Public ReadOnly Property NumCtp_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumCtp_prc", Parameters.NumCtp_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "40 - OrigemCusta_prc"
            Public ReadOnly Property OrigemCusta_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("OrigemCusta_prc", Parameters.OrigemCusta_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "41 - CobrarMulta_prc"
            Public ReadOnly Property CobrarMulta_prc() As WhereParameter
                Get
                    ' The CobrarMulta_prc getter registers its parameter before returning it, so
                    ' the query holds the filter even if the caller ignores the return value.
                    Dim where As WhereParameter = New WhereParameter("CobrarMulta_prc", Parameters.CobrarMulta_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "42 - CobrarJurosAtr_prc"
            Public ReadOnly Property CobrarJurosAtr_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarJurosAtr_prc", Parameters.CobrarJurosAtr_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "43 - CobrarTxAdm_prc"
            Public ReadOnly Property CobrarTxAdm_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarTxAdm_prc", Parameters.CobrarTxAdm_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "44 - CobrarImposto_prc"
            Public ReadOnly Property CobrarImposto_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarImposto_prc", Parameters.CobrarImposto_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "45 - CobrarCorrecao_prc"
            Public ReadOnly Property CobrarCorrecao_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CobrarCorrecao_prc", Parameters.CobrarCorrecao_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "46 - CobrarCPMF_prc"
            Public ReadOnly Property CobrarCPMF_prc() As WhereParameter
                Get
                    ' The string is passed to the WhereParameter constructor unchanged, including
                    ' its casing.
                    Dim where As WhereParameter = New WhereParameter("CobrarCPMF_prc", Parameters.CobrarCPMF_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "47 - RepassarLocador_prc"
            Public ReadOnly Property RepassarLocador_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("RepassarLocador_prc", Parameters.RepassarLocador_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "48 - ValDescontoCusta_prc"
            Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ValDescontoCusta_prc", Parameters.ValDescontoCusta_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "49 - CapDescontoCusta_prc"
            Public ReadOnly Property CapDescontoCusta_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapDescontoCusta_prc", Parameters.CapDescontoCusta_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "50 - ValDescontoImposto_prc"
            Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter
                Get
                    ' ValDescontoImposto_prc is wired like the other columns. Its Parameters
                    ' member and its literal must name the same column.
                    Dim where As WhereParameter = New WhereParameter("ValDescontoImposto_prc", Parameters.ValDescontoImposto_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "51 - TotParcGrupo_prc"
            Public ReadOnly Property TotParcGrupo_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TotParcGrupo_prc", Parameters.TotParcGrupo_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "51 - DataCad_Prc"
            Public ReadOnly Property DataCad_Prc() As WhereParameter
                Get
                    ' The DataCad_Prc filter is created with Equal, so as built it selects rows
                    ' whose value equals that one parameter rather than a span of values.
                    Dim where As WhereParameter = New WhereParameter("DataCad_Prc", Parameters.DataCad_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "52 - DtJurosComJuros_Prc"
            Public ReadOnly Property DtJurosComJuros_Prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "53 - Obs_Prc"
            Public ReadOnly Property Obs_Prc() As WhereParameter
                Get
                    ' Obs_Prc is compared with Equal as well, so this filter requires an exact
                    ' match of the whole value.
                    Dim where As WhereParameter = New WhereParameter("Obs_Prc", Parameters.Obs_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "54 - DataIniPeriodoAluguel_prc"
            Public ReadOnly Property DataIniPeriodoAluguel_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "55 - CapRepasse_Prc"
            Public ReadOnly Property CapRepasse_Prc() As WhereParameter
                Get
                    ' Every read of CapRepasse_Prc adds another parameter to the query until
                    ' WhereClauseReset flushes them.
                    Dim where As WhereParameter = New WhereParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

#Region "56 - NumeroBanco_prc"
            ''' <summary>
            ''' The last getter here behaves like the rest. Reading it has a side effect on the
            ''' query, so read it only when a NumeroBanco_prc filter is wanted.
            ''' </summary>
            Public ReadOnly Property NumeroBanco_prc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumeroBanco_prc", Parameters.NumeroBanco_prc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
#End Region

        End Class
#End Region

    End Class

#End Region

End Class
