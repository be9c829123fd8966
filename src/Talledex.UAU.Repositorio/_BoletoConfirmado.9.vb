' Registers per-column AggregateParameter objects with the query of a _BoletoConfirmado entity,
' which derives from SqlClientEntity. Callers read column properties on AggregateClause. On its
' first read, each property asks the nested TearOffAggregateParameter for a parameter. The
' tear-off builds it from a name string and a Parameters entry, adds it to _clause._entity.Query
' and hands it back, and the clause then caches it in a _W field. AggregateClauseReset ends a
' cycle by nulling every cached field and flushing the query's aggregate list. The expected order
' is to read the wanted columns, adjust the returned parameters, run the query, then reset before
' choosing another set.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _BoletoConfirmado
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

#Region "AggregateParameter Clients"
        ''' <summary>
        ''' The first read creates the parameter through the tear-off, which also adds it to the
        ''' entity's query. Later reads return the cached instance, so reading this property any
        ''' number of times adds the column only once until AggregateClauseReset clears the
        ''' field. For example, reading it three times and then running the query yields one
        ''' aggregate for this column, not three.
        ''' </summary>
        Public ReadOnly Property NumArq_Bol() As AggregateParameter
            Get
                ' Nothing is the only marker for "not yet registered". That is what lets
                ' AggregateClauseReset undo registration just by nulling the field, with no
                ' separate flag to keep in step.
                If _NumArq_Bol_W Is Nothing Then
                    ' This assignment is the point where the column is switched on for
                    ' aggregation, because the tear-off getter both builds the parameter and
                    ' adds it to the query. Reading TearOff.NumArq_Bol directly instead would
                    ' register it again on every read.
                    _NumArq_Bol_W = TearOff.NumArq_Bol
                End If
                ' The caller receives the same object the query holds, so options set on it
                ' before the query runs apply to that registered aggregate.
                Return _NumArq_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Every clause property below follows the same pattern: one tear-off call, and so one
        ''' registration, per column between resets.
        ''' </summary>
        Public ReadOnly Property LocalPgto_Bol() As AggregateParameter
            Get
                ' Worked cycle for this column: read LocalPgto_Bol (field is Nothing, one tear-off
                ' call, one registration), call AggregateClauseReset (field back to Nothing, query
                ' flushed), then read again (a second tear-off call). That makes two calls in
                ' total, yet the query ends with a single LocalPgto_Bol parameter, the one from
                ' the last read.
                If _LocalPgto_Bol_W Is Nothing Then
                    ' If the tear-off getter throws, for example because adding to the query
                    ' fails, the assignment never happens and _LocalPgto_Bol_W stays Nothing. The
                    ' next read then tries the registration again instead of returning a cache the
                    ' query never received.
                    _LocalPgto_Bol_W = TearOff.LocalPgto_Bol
                End If
                ' Returning the field instead of calling the tear-off again means the second and
                ' later reads make no call into _entity.Query at all, which is what keeps repeated
                ' reads free of side effects.
                Return _LocalPgto_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Only the clause property consults the cache. Reading Instrucao_Bol here and then
        ''' TearOff.Instrucao_Bol directly leaves two Instrucao_Bol parameters in the query, because
        ''' the tear-off getter neither sees nor updates _Instrucao_Bol_W.
        ''' </summary>
        Public ReadOnly Property Instrucao_Bol() As AggregateParameter
            Get
                If _Instrucao_Bol_W Is Nothing Then
                    _Instrucao_Bol_W = TearOff.Instrucao_Bol
                End If
                Return _Instrucao_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' A reference kept from before AggregateClauseReset is the parameter the flush took out of
        ''' the query. The next read of CampoLivre_Bol registers and returns a different object, so
        ''' read the property again rather than reusing the old one.
        ''' </summary>
        Public ReadOnly Property CampoLivre_Bol() As AggregateParameter
            Get
                If _CampoLivre_Bol_W Is Nothing Then
                    _CampoLivre_Bol_W = TearOff.CampoLivre_Bol
                End If
                Return _CampoLivre_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Never returns Nothing: TearOff.DataVenc_Bol always yields an object created with New,
        ''' and the field is assigned from it before the Return runs.
        ''' </summary>
        Public ReadOnly Property DataVenc_Bol() As AggregateParameter
            Get
                If _DataVenc_Bol_W Is Nothing Then
                    _DataVenc_Bol_W = TearOff.DataVenc_Bol
                End If
                Return _DataVenc_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Example across two columns: read ValDiaAtraso_Bol once and ValMultaAtraso_Bol twice,
        ''' then run the query. The query holds two aggregates, one per column, because the second
        ''' ValMultaAtraso_Bol read finds its field already set and adds nothing.
        ''' </summary>
        Public ReadOnly Property ValDiaAtraso_Bol() As AggregateParameter
            Get
                If _ValDiaAtraso_Bol_W Is Nothing Then
                    _ValDiaAtraso_Bol_W = TearOff.ValDiaAtraso_Bol
                End If
                Return _ValDiaAtraso_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' After the first read in a cycle, this getter no longer dereferences the clause's entity
        ''' or its query. Later reads of ValMultaAtraso_Bol only read the field and cannot fail on
        ''' those references.
        ''' </summary>
        Public ReadOnly Property ValMultaAtraso_Bol() As AggregateParameter
            Get
                If _ValMultaAtraso_Bol_W Is Nothing Then
                    _ValMultaAtraso_Bol_W = TearOff.ValMultaAtraso_Bol
                End If
                Return _ValMultaAtraso_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Any Nothing on the path _entity.Query surfaces here, on the first read, as a
        ''' NullReferenceException raised inside the tear-off, not when the clause or the tear-off
        ''' is constructed.
        ''' </summary>
        Public ReadOnly Property InstrucaoImp_Bol() As AggregateParameter
            Get
                If _InstrucaoImp_Bol_W Is Nothing Then
                    _InstrucaoImp_Bol_W = TearOff.InstrucaoImp_Bol
                End If
                Return _InstrucaoImp_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Calling AggregateClauseReset between two reads of StatusBanco_Bol returns two different
        ''' objects, and after the flush only the second one is in the query.
        ''' </summary>
        Public ReadOnly Property StatusBanco_Bol() As AggregateParameter
            Get
                If _StatusBanco_Bol_W Is Nothing Then
                    _StatusBanco_Bol_W = TearOff.StatusBanco_Bol
                End If
                Return _StatusBanco_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic identifiers ignore case, so the lowercase _bol suffix on this property, its
        ''' field and TearOff.CedenteRemessa_bol has no effect in code. It matters only in the
        ''' string literal the tear-off passes, which keeps it exactly as written.
        ''' </summary>
        Public ReadOnly Property CedenteRemessa_bol() As AggregateParameter
            Get
                If _CedenteRemessa_bol_W Is Nothing Then
                    _CedenteRemessa_bol_W = TearOff.CedenteRemessa_bol
                End If
                Return _CedenteRemessa_bol_W
            End Get
        End Property

        ''' <summary>
        ''' The check looks only at _EnviaPorEmail_bol_W, never at the query's contents. If other
        ''' code added a parameter for this column through the tear-off, that parameter is not
        ''' detected, and the first read here in the cycle adds another.
        ''' </summary>
        Public ReadOnly Property EnviaPorEmail_bol() As AggregateParameter
            Get
                If _EnviaPorEmail_bol_W Is Nothing Then
                    _EnviaPorEmail_bol_W = TearOff.EnviaPorEmail_bol
                End If
                Return _EnviaPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Settings applied to the object from one read are seen through every later read in the
        ''' same cycle, because all of them return the instance stored in _DataEnvioPorEmail_bol_W.
        ''' </summary>
        Public ReadOnly Property DataEnvioPorEmail_bol() As AggregateParameter
            Get
                If _DataEnvioPorEmail_bol_W Is Nothing Then
                    _DataEnvioPorEmail_bol_W = TearOff.DataEnvioPorEmail_bol
                End If
                Return _DataEnvioPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing in this getter ever clears the field; only AggregateClauseReset does. Until it
        ''' runs, TipoCobranca_bol returns the same parameter however many times it is read.
        ''' </summary>
        Public ReadOnly Property TipoCobranca_bol() As AggregateParameter
            Get
                If _TipoCobranca_bol_W Is Nothing Then
                    _TipoCobranca_bol_W = TearOff.TipoCobranca_bol
                End If
                Return _TipoCobranca_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Example: read, reset, read, reset, read gives three tear-off calls and three
        ''' registrations. Yet after the last read the query holds one DataReenvioPorEmail_bol
        ''' parameter, because each reset flushed the one before.
        ''' </summary>
        Public ReadOnly Property DataReenvioPorEmail_bol() As AggregateParameter
            Get
                If _DataReenvioPorEmail_bol_W Is Nothing Then
                    _DataReenvioPorEmail_bol_W = TearOff.DataReenvioPorEmail_bol
                End If
                Return _DataReenvioPorEmail_bol_W
            End Get
        End Property

        ''' <summary>
        ''' This getter reads and writes only _EmpresaPcb_bol_W, so its cycle is independent of
        ''' every other column. Reading it neither registers nor resets any other property's
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property EmpresaPcb_bol() As AggregateParameter
            Get
                If _EmpresaPcb_bol_W Is Nothing Then
                    _EmpresaPcb_bol_W = TearOff.EmpresaPcb_bol
                End If
                Return _EmpresaPcb_bol_W
            End Get
        End Property

        ''' <summary>
        ''' A column reaches AddAggregateParameter at its first read, not in declaration order.
        ''' Reading NumPcb_bol before EmpresaPcb_bol registers NumPcb_bol first, and later reads of
        ''' either add nothing.
        ''' </summary>
        Public ReadOnly Property NumPcb_bol() As AggregateParameter
            Get
                If _NumPcb_bol_W Is Nothing Then
                    _NumPcb_bol_W = TearOff.NumPcb_bol
                End If
                Return _NumPcb_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Origem_bol and OrigemBoleto_bol have separate fields and separate tear-off getters with
        ''' different name strings, so reading one never registers or caches the other.
        ''' </summary>
        Public ReadOnly Property Origem_bol() As AggregateParameter
            Get
                If _Origem_bol_W Is Nothing Then
                    _Origem_bol_W = TearOff.Origem_bol
                End If
                Return _Origem_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this inside a loop costs little after the first pass. A ten-iteration loop calls
        ''' the tear-off once and adds one Agencia_bol aggregate, and the other nine reads return
        ''' the cached field.
        ''' </summary>
        Public ReadOnly Property Agencia_bol() As AggregateParameter
            Get
                If _Agencia_bol_W Is Nothing Then
                    _Agencia_bol_W = TearOff.Agencia_bol
                End If
                Return _Agencia_bol_W
            End Get
        End Property

        ''' <summary>
        ''' There is no way here to drop only Convenio_bol from the query. AggregateClauseReset
        ''' nulls every field and flushes the whole list, so removing one column means resetting and
        ''' then reading the columns still wanted.
        ''' </summary>
        Public ReadOnly Property Convenio_bol() As AggregateParameter
            Get
                If _Convenio_bol_W Is Nothing Then
                    _Convenio_bol_W = TearOff.Convenio_bol
                End If
                Return _Convenio_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Registration happens only through reads. After AggregateClauseReset with no further
        ''' reads, the query has none of this clause's parameters, TipoInsc_bol included.
        ''' </summary>
        Public ReadOnly Property TipoInsc_bol() As AggregateParameter
            Get
                If _TipoInsc_bol_W Is Nothing Then
                    _TipoInsc_bol_W = TearOff.TipoInsc_bol
                End If
                Return _TipoInsc_bol_W
            End Get
        End Property

        ''' <summary>
        ''' A new column in this clause needs a property in this form, a tear-off getter and a _W
        ''' field for the same column, plus its line in AggregateClauseReset. Pairing a field with
        ''' the wrong tear-off member would make the property return another column's parameter.
        ''' </summary>
        Public ReadOnly Property CGC_bol() As AggregateParameter
            Get
                If _CGC_bol_W Is Nothing Then
                    _CGC_bol_W = TearOff.CGC_bol
                End If
                Return _CGC_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Because the getter has a side effect, a debugger watch or tooltip that evaluates
        ''' RegistroOnLine_Bol registers the column just as a code read would, on the first
        ''' evaluation in a cycle.
        ''' </summary>
        Public ReadOnly Property RegistroOnLine_Bol() As AggregateParameter
            Get
                If _RegistroOnLine_Bol_W Is Nothing Then
                    _RegistroOnLine_Bol_W = TearOff.RegistroOnLine_Bol
                End If
                Return _RegistroOnLine_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' Registration does not depend on using the result. A statement that reads
        ''' OrigemBoleto_bol and discards the value still adds the column when the field is Nothing.
        ''' </summary>
        Public ReadOnly Property OrigemBoleto_bol() As AggregateParameter
            Get
                If _OrigemBoleto_bol_W Is Nothing Then
                    _OrigemBoleto_bol_W = TearOff.OrigemBoleto_bol
                End If
                Return _OrigemBoleto_bol_W
            End Get
        End Property

        ''' <summary>
        ''' Two reads in one cycle return the same reference, not copies, so comparing them with Is
        ''' gives True.
        ''' </summary>
        Public ReadOnly Property DataAlt_bol() As AggregateParameter
            Get
                If _DataAlt_bol_W Is Nothing Then
                    _DataAlt_bol_W = TearOff.DataAlt_bol
                End If
                Return _DataAlt_bol_W
            End Get
        End Property

        Public ReadOnly Property Ididc_bol() As AggregateParameter
            Get
                If _Ididc_bol_W Is Nothing Then
                    _Ididc_bol_W = TearOff.Ididc_bol
                End If
                Return _Ididc_bol_W
            End Get
        End Property

        ''' <summary>
        ''' The registered column is the one named by the string inside the tear-off getter, here
        ''' BoletoBase64_bol. The property name on this clause only selects which getter runs.
        ''' </summary>
        Public ReadOnly Property BoletoBase64_bol() As AggregateParameter
            Get
                If _BoletoBase64_bol_W Is Nothing Then
                    _BoletoBase64_bol_W = TearOff.BoletoBase64_bol
                End If
                Return _BoletoBase64_bol_W
            End Get
        End Property

        ''' <summary>
        ''' TearOff.IdUnicoIntermediario_bol is evaluated only when the cache is empty, so whatever
        ''' that member does runs at most once per reset cycle through this property.
        ''' </summary>
        Public ReadOnly Property IdUnicoIntermediario_bol() As AggregateParameter
            Get
                If _IdUnicoIntermediario_bol_W Is Nothing Then
                    _IdUnicoIntermediario_bol_W = TearOff.IdUnicoIntermediario_bol
                End If
                Return _IdUnicoIntermediario_bol_W
            End Get
        End Property

        Public ReadOnly Property CodigoDeBarras_Bol() As AggregateParameter
            Get
                If _CodigoDeBarras_Bol_W Is Nothing Then
                    _CodigoDeBarras_Bol_W = TearOff.CodigoDeBarras_Bol
                End If
                Return _CodigoDeBarras_Bol_W
            End Get
        End Property

        ''' <summary>
        ''' IdUnicoCancelamento_bol follows the same rule, and its field is the last one
        ''' AggregateClauseReset clears before flushing.
        ''' </summary>
        Public ReadOnly Property IdUnicoCancelamento_bol() As AggregateParameter
            Get
                If _IdUnicoCancelamento_bol_W Is Nothing Then
                    _IdUnicoCancelamento_bol_W = TearOff.IdUnicoCancelamento_bol
                End If
                Return _IdUnicoCancelamento_bol_W
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Clears every cached clause parameter and then empties the query's aggregate list, so
        ''' the next read of a clause property registers a fresh parameter. Both halves are
        ''' needed. Flushing alone would leave the cached fields pointing at parameters the
        ''' query no longer holds, and later reads would return them without adding them back.
        ''' Clearing the fields alone would leave the old parameters in the query, and the next
        ''' read would add a second copy of the same column.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' This list must name every cached _W field of the clause, not only those whose
            ' properties appear above. A field added to the clause but left out here survives
            ' the reset and keeps returning a parameter the query no longer contains.
            _SeuNum_Bol_W = Nothing
            ' Each assignment only drops one cached reference, and nothing between here and the
            ' flush reads these fields, so their order carries no meaning. The flush is what
            ' removes the parameters themselves.
            _Banco_Bol_W = Nothing
            _Num_Bol_W = Nothing
            _NumDoc_Bol_W = Nothing
            _Aceite_Bol_W = Nothing
            _Especie_Bol_W = Nothing
            _Carteira_Bol_W = Nothing
            _EspecieDoc_Bol_W = Nothing
            _AgCodCed_Bol_W = Nothing
            _NossoNum_Bol_W = Nothing
            _ValDesconto_Bol_W = Nothing
            _ValDeducao_Bol_W = Nothing
            _ValMoraMulta_Bol_W = Nothing
            _ValAcrescimo_Bol_W = Nothing
            _ValCobrado_Bol_W = Nothing
            _ValDoc_Bol_W = Nothing
            _DataCorrecao_Bol_W = Nothing
            _UsoBanco_Bol_W = Nothing
            _ClienteVen_Bol_W = Nothing
            _Empresa_Bol_W = Nothing
            _ContaBanco_Bol_W = Nothing
            _BoletoParcial_Bol_W = Nothing
            _LinhaDigitavel_Bol_W = Nothing
            _DataEmis_Bol_W = Nothing
            _DataGera_Bol_W = Nothing
            ' From this line down the fields follow the clause properties declared above, in the
            ' same order, so the two lists can be compared side by side when a column is added.
            _NumArq_Bol_W = Nothing
            _LocalPgto_Bol_W = Nothing
            _Instrucao_Bol_W = Nothing
            _CampoLivre_Bol_W = Nothing
            _DataVenc_Bol_W = Nothing
            _ValDiaAtraso_Bol_W = Nothing
            _ValMultaAtraso_Bol_W = Nothing
            _InstrucaoImp_Bol_W = Nothing
            _StatusBanco_Bol_W = Nothing
            _CedenteRemessa_bol_W = Nothing
            _EnviaPorEmail_bol_W = Nothing
            _DataEnvioPorEmail_bol_W = Nothing
            _TipoCobranca_bol_W = Nothing
            _DataReenvioPorEmail_bol_W = Nothing
            _EmpresaPcb_bol_W = Nothing
            _NumPcb_bol_W = Nothing
            _Origem_bol_W = Nothing
            _Agencia_bol_W = Nothing
            _Convenio_bol_W = Nothing
            _TipoInsc_bol_W = Nothing
            _CGC_bol_W = Nothing
            _RegistroOnLine_Bol_W = Nothing
            _OrigemBoleto_bol_W = Nothing
            _DataAlt_bol_W = Nothing
            _Ididc_bol_W = Nothing
            _BoletoBase64_bol_W = Nothing
            _IdUnicoIntermediario_bol_W = Nothing
            _CodigoDeBarras_Bol_W = Nothing
            ' The fields are cleared before the flush. If FlushAggregateParameters throws, the
            ' fields are already Nothing while the query may still hold the old parameters, so the
            ' next property read adds its column again. A later successful call to
            ' AggregateClauseReset brings the fields and the query back in step.
            _IdUnicoCancelamento_bol_W = Nothing

            ' The query reached through _entity is the same one every tear-off property adds
            ' to, so this removes everything they registered, whether or not a clause field
            ' still referenced it.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Back-reference to the owning clause. The tear-off has no query of its own and
            ''' registers each parameter with _clause._entity.Query, so it must be built with
            ''' the clause whose entity will run the query. ComVisible(False) keeps this helper
            ''' out of COM exports.
            ''' </summary>
            Private _clause As _BoletoConfirmado.AggregateClause

            ''' <summary>
            ''' The clause is stored without a check. A Nothing clause only shows up at the
            ''' first property read, when _clause._entity is dereferenced and throws.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Only the clause is stored, not its entity or query. Every getter goes through
                ' _clause._entity.Query at the moment of the read, so it registers with whatever
                ' entity the clause refers to at that time.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the clause properties, every read here builds a new AggregateParameter
            ''' and adds it to the query, so two reads add the same column twice. The caching
            ''' properties of AggregateClause call each getter once per reset cycle, which is
            ''' what keeps duplicates out.
            ''' </summary>
            Public ReadOnly Property SeuNum_Bol() As AggregateParameter
                Get
                    ' The name string repeats the property name and is paired with the
                    ' Parameters entry of the same name. Every getter below keeps the two
                    ' identical, so a new column needs both written together.
                    Dim where As AggregateParameter = New AggregateParameter("SeuNum_Bol", Parameters.SeuNum_Bol)
                    ' Registration happens before the parameter is returned. The query
                    ' therefore already holds the exact instance the caller goes on to
                    ' configure, and nothing further is needed to include it.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The local is returned only after AddAggregateParameter returns normally. If
                    ' that call throws, the new object is dropped and no reference to it leaves
                    ' this getter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Parameters.Banco_Bol is evaluated on each read, so every new Banco_Bol parameter is
            ''' built with whatever that member returns at that moment.
            ''' </summary>
            Public ReadOnly Property Banco_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Banco_Bol", Parameters.Banco_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Num_Bol", Parameters.Num_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumDoc_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumDoc_Bol", Parameters.NumDoc_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column name is a string literal, so renaming this property does not change what
            ''' is registered; the literal has to be edited along with it.
            ''' </summary>
            Public ReadOnly Property Aceite_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Aceite_Bol", Parameters.Aceite_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Especie_Bol and EspecieDoc_Bol share a prefix but have different strings and
            ''' Parameters members, so they build and register separate columns.
            ''' </summary>
            Public ReadOnly Property Especie_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Especie_Bol", Parameters.Especie_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The tear-off keeps no state apart from _clause, so this getter behaves the same
            ''' whatever was read before. It cannot tell whether Carteira_Bol is already in the
            ''' query.
            ''' </summary>
            Public ReadOnly Property Carteira_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Carteira_Bol", Parameters.Carteira_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EspecieDoc_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EspecieDoc_Bol", Parameters.EspecieDoc_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AgCodCed_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AgCodCed_Bol", Parameters.AgCodCed_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NossoNum_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NossoNum_Bol", Parameters.NossoNum_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDesconto_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDesconto_Bol", Parameters.ValDesconto_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDeducao_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDeducao_Bol", Parameters.ValDeducao_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMoraMulta_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValMoraMulta_Bol", Parameters.ValMoraMulta_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValAcrescimo_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValAcrescimo_Bol", Parameters.ValAcrescimo_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCobrado_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValCobrado_Bol", Parameters.ValCobrado_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDoc_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDoc_Bol", Parameters.ValDoc_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCorrecao_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCorrecao_Bol", Parameters.DataCorrecao_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsoBanco_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsoBanco_Bol", Parameters.UsoBanco_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each evaluation adds a copy. A debugger watch on TearOff.ClienteVen_Bol that
            ''' refreshes three times leaves three more ClienteVen_Bol aggregates in the query.
            ''' </summary>
            Public ReadOnly Property ClienteVen_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ClienteVen_Bol", Parameters.ClienteVen_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Empresa_Bol and EmpresaPcb_bol are different getters with different strings, so this
            ''' one is not affected by the caching of the clause's EmpresaPcb_bol property.
            ''' </summary>
            Public ReadOnly Property Empresa_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_Bol", Parameters.Empresa_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaBanco_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ContaBanco_Bol", Parameters.ContaBanco_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BoletoParcial_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BoletoParcial_Bol", Parameters.BoletoParcial_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LinhaDigitavel_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEmis_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEmis_Bol", Parameters.DataEmis_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGera_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataGera_Bol", Parameters.DataGera_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' From here on the tear-off getters back the cached clause properties above. Each
            ''' is reached only through its matching _W field, so the string name here and the
            ''' clause property name are the same column.
            ''' </summary>
            Public ReadOnly Property NumArq_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumArq_Bol", Parameters.NumArq_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property LocalPgto_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("LocalPgto_Bol", Parameters.LocalPgto_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Instrucao_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Instrucao_Bol", Parameters.Instrucao_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CampoLivre_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CampoLivre_Bol", Parameters.CampoLivre_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataVenc_Bol() As AggregateParameter
                Get
                    ' Nothing in the getter depends on the column. Every getter differs only in
                    ' its string literal and its Parameters member, so DataVenc_Bol is built
                    ' exactly like the rest.
                    Dim where As AggregateParameter = New AggregateParameter("DataVenc_Bol", Parameters.DataVenc_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiaAtraso_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValMultaAtraso_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InstrucaoImp_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("InstrucaoImp_Bol", Parameters.InstrucaoImp_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusBanco_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("StatusBanco_Bol", Parameters.StatusBanco_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CedenteRemessa_bol() As AggregateParameter
                Get
                    ' Visual Basic resolves the property name without regard to case, but the
                    ' literal CedenteRemessa_bol is passed with its lowercase suffix exactly as
                    ' written.
                    Dim where As AggregateParameter = New AggregateParameter("CedenteRemessa_bol", Parameters.CedenteRemessa_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EnviaPorEmail_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EnviaPorEmail_bol", Parameters.EnviaPorEmail_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataEnvioPorEmail_bol and DataReenvioPorEmail_bol, just below, are distinct columns,
            ''' and each clause property is tied to one of them through its own field.
            ''' </summary>
            Public ReadOnly Property DataEnvioPorEmail_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEnvioPorEmail_bol", Parameters.DataEnvioPorEmail_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCobranca_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoCobranca_bol", Parameters.TipoCobranca_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataReenvioPorEmail_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataReenvioPorEmail_bol", Parameters.DataReenvioPorEmail_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaPcb_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EmpresaPcb_bol", Parameters.EmpresaPcb_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPcb_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumPcb_bol", Parameters.NumPcb_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Origem_bol", Parameters.Origem_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Agencia_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Agencia_bol", Parameters.Agencia_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Convenio_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Convenio_bol", Parameters.Convenio_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoInsc_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoInsc_bol", Parameters.TipoInsc_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CGC_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CGC_bol", Parameters.CGC_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' RegistroOnLine_Bol keeps _Bol in its literal while the getters around it use _bol;
            ''' each literal follows its own property's spelling.
            ''' </summary>
            Public ReadOnly Property RegistroOnLine_Bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RegistroOnLine_Bol", Parameters.RegistroOnLine_Bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property OrigemBoleto_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("OrigemBoleto_bol", Parameters.OrigemBoleto_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataAlt_bol", Parameters.DataAlt_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Ididc_bol() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Ididc_bol", Parameters.Ididc_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BoletoBase64_bol() As AggregateParameter
                Get
                    ' Calling this directly while the clause's _BoletoBase64_bol_W is set leaves
                    ' two BoletoBase64_bol aggregates in the query, the cached one and this new
                    ' one. The flush in AggregateClauseReset removes both.
                    Dim where As AggregateParameter = New AggregateParameter("BoletoBase64_bol", Parameters.BoletoBase64_bol)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
#End Region	

    End Class
#End Region

End Class
