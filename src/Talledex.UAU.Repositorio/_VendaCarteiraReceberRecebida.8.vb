' Lets a caller pick columns of this entity for aggregate queries, one AggregateParameter per
' column. AggregateClause gives each column a property that caches its parameter: the first read
' calls the same-named getter on the nested TearOffAggregateParameter, which builds a new
' parameter from a column-name string and the matching Parameters entry and adds it straight to
' the entity's Query. Later reads return the cached object, so options set on it reach the entry
' that was registered. AggregateClauseReset empties every cache and flushes the query's aggregate
' parameters, which is how a caller starts over on the same entity. The two paths differ only in
' caching: the clause registers a column once per reset, while the TearOff getters register on
' every read.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaCarteiraReceberRecebida
	Inherits SqlClientEntity

#Region "Tear-Off's"

    Partial Public Class AggregateClause

        ''' <summary>
        ''' Each property in this clause hands out one AggregateParameter per column and keeps it in
        ''' a backing field. Callers can read it many times and set options on the same object that
        ''' was registered. The first read registers the parameter with the entity's query, and
        ''' later reads return the cached one without registering again. For example, reading
        ''' DataEstorno_vcr three times adds one entry to the query, while reading
        ''' TearOff.DataEstorno_vcr three times adds three.
        ''' </summary>
        Public ReadOnly Property DataEstorno_vcr() As AggregateParameter
            Get
                ' This Nothing check is what limits registration to one per column. Without it,
                ' every read would add another aggregate entry for the same column. The check and
                ' the assignment take no lock, so two threads reading the same column for the
                ' first time can each register one.
                If _DataEstorno_vcr_W Is Nothing Then
                    ' Reading the TearOff property both builds the parameter and adds it to the
                    ' query; this field only remembers the result.
                    _DataEstorno_vcr_W = TearOff.DataEstorno_vcr
                End If
                ' The same instance is returned on every read until AggregateClauseReset sets the
                ' field back to Nothing.
                Return _DataEstorno_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as DataEstorno_vcr above. For example, reading Cap_vcr and then
        ''' CapJuros_vcr leaves two entries in the query, and reading Cap_vcr a third time still
        ''' leaves two, because the third read returns the cached object.
        ''' </summary>
        Public ReadOnly Property Cap_vcr() As AggregateParameter
            Get
                ' The field is Nothing until the first read and again after AggregateClauseReset;
                ' any other value means TearOff.Cap_vcr has already been read once through this
                ' property since the last reset.
                If _Cap_vcr_W Is Nothing Then
                    ' If the TearOff getter throws, for example because the clause given to
                    ' TearOffAggregateParameter was Nothing, the assignment never runs, the field
                    ' stays Nothing, and the next read tries the whole registration again.
                    _Cap_vcr_W = TearOff.Cap_vcr
                End If
                Return _Cap_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' Entries are added in the order of first reads, not the order in which the properties
        ''' appear here: reading PadraoCobrancaOriginal_vcr before Cap_vcr adds its entry first.
        ''' </summary>
        Public ReadOnly Property PadraoCobrancaOriginal_vcr() As AggregateParameter
            Get
                If _PadraoCobrancaOriginal_vcr_W Is Nothing Then
                    _PadraoCobrancaOriginal_vcr_W = TearOff.PadraoCobrancaOriginal_vcr
                End If
                Return _PadraoCobrancaOriginal_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The property is read-only, so a caller cannot put a different parameter into the cache;
        ''' the only way to get a fresh one is AggregateClauseReset, which also drops every other
        ''' cached column at the same time.
        ''' </summary>
        Public ReadOnly Property UsrCad_vcr() As AggregateParameter
            Get
                If _UsrCad_vcr_W Is Nothing Then
                    _UsrCad_vcr_W = TearOff.UsrCad_vcr
                End If
                Return _UsrCad_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The returned object is the one the query holds, so an option set on it after the first
        ''' read still reaches the registered entry, as long as no reset has happened in between.
        ''' </summary>
        Public ReadOnly Property DataCad_vcr() As AggregateParameter
            Get
                If _DataCad_vcr_W Is Nothing Then
                    _DataCad_vcr_W = TearOff.DataCad_vcr
                End If
                Return _DataCad_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' A reference the caller keeps across AggregateClauseReset is not the one a later read
        ''' returns; after the reset, the next read of UsrExclusao_vcr hands out and registers a new
        ''' object, and changes to the old one do not touch it.
        ''' </summary>
        Public ReadOnly Property UsrExclusao_vcr() As AggregateParameter
            Get
                If _UsrExclusao_vcr_W Is Nothing Then
                    _UsrExclusao_vcr_W = TearOff.UsrExclusao_vcr
                End If
                Return _UsrExclusao_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' Adding a column takes four matching edits: a backing field, a caching property here, a
        ''' TearOff property with the same name and column string, and a line in
        ''' AggregateClauseReset that sets the field to Nothing.
        ''' </summary>
        Public ReadOnly Property TipoExclusao_vcr() As AggregateParameter
            Get
                If _TipoExclusao_vcr_W Is Nothing Then
                    _TipoExclusao_vcr_W = TearOff.TipoExclusao_vcr
                End If
                Return _TipoExclusao_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The two paths are counted separately: reading Valor_vcr here once and TearOff.Valor_vcr
        ''' once leaves two entries for the same column, and the cache holds only the first of them.
        ''' </summary>
        Public ReadOnly Property Valor_vcr() As AggregateParameter
            Get
                ' Inspecting this property in a debugger watch runs the getter, so the first
                ' inspection registers the column just as a read from code would, and later
                ' inspections return the cached object.
                If _Valor_vcr_W Is Nothing Then
                    _Valor_vcr_W = TearOff.Valor_vcr
                End If
                Return _Valor_vcr_W
            End Get
        End Property

        Public ReadOnly Property ValorPrincipalPrice_vcr() As AggregateParameter
            Get
                If _ValorPrincipalPrice_vcr_W Is Nothing Then
                    _ValorPrincipalPrice_vcr_W = TearOff.ValorPrincipalPrice_vcr
                End If
                Return _ValorPrincipalPrice_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapJuros_vcr() As AggregateParameter
            Get
                If _CapJuros_vcr_W Is Nothing Then
                    _CapJuros_vcr_W = TearOff.CapJuros_vcr
                End If
                Return _CapJuros_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' Worked count: reading VlJurosParc_vcr, then CapJuros_vcr, then VlJurosParc_vcr again
        ''' adds two entries, because the third read finds _VlJurosParc_vcr_W already set and skips
        ''' the TearOff call.
        ''' </summary>
        Public ReadOnly Property VlJurosParc_vcr() As AggregateParameter
            Get
                If _VlJurosParc_vcr_W Is Nothing Then
                    _VlJurosParc_vcr_W = TearOff.VlJurosParc_vcr
                End If
                Return _VlJurosParc_vcr_W
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_vcr() As AggregateParameter
            Get
                If _ValorJurosPrice_vcr_W Is Nothing Then
                    _ValorJurosPrice_vcr_W = TearOff.ValorJurosPrice_vcr
                End If
                Return _ValorJurosPrice_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmb_vcr() As AggregateParameter
            Get
                If _VlJurosParcEmb_vcr_W Is Nothing Then
                    _VlJurosParcEmb_vcr_W = TearOff.VlJurosParcEmb_vcr
                End If
                Return _VlJurosParcEmb_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' Each property has its own backing field, so one column's cache never affects another:
        ''' after reading CapCorrecao_vcr, _VlCorrecao_vcr_W is still Nothing and VlCorrecao_vcr
        ''' registers on its own first read.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_vcr() As AggregateParameter
            Get
                If _CapCorrecao_vcr_W Is Nothing Then
                    _CapCorrecao_vcr_W = TearOff.CapCorrecao_vcr
                End If
                Return _CapCorrecao_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecao_vcr() As AggregateParameter
            Get
                If _VlCorrecao_vcr_W Is Nothing Then
                    _VlCorrecao_vcr_W = TearOff.VlCorrecao_vcr
                End If
                Return _VlCorrecao_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmb_vcr() As AggregateParameter
            Get
                If _VlCorrecaoEmb_vcr_W Is Nothing Then
                    _VlCorrecaoEmb_vcr_W = TearOff.VlCorrecaoEmb_vcr
                End If
                Return _VlCorrecaoEmb_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapMulta_vcr() As AggregateParameter
            Get
                If _CapMulta_vcr_W Is Nothing Then
                    _CapMulta_vcr_W = TearOff.CapMulta_vcr
                End If
                Return _CapMulta_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlMulta_vcr() As AggregateParameter
            Get
                If _VlMulta_vcr_W Is Nothing Then
                    _VlMulta_vcr_W = TearOff.VlMulta_vcr
                End If
                Return _VlMulta_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_vcr() As AggregateParameter
            Get
                If _CapJurosAtr_vcr_W Is Nothing Then
                    _CapJurosAtr_vcr_W = TearOff.CapJurosAtr_vcr
                End If
                Return _CapJurosAtr_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The check looks only at this field, not at the query. If FlushAggregateParameters were
        ''' called on the query directly rather than through AggregateClauseReset, the field would
        ''' stay set and this property would keep returning the old object without registering it
        ''' again.
        ''' </summary>
        Public ReadOnly Property VlJuros_vcr() As AggregateParameter
            Get
                If _VlJuros_vcr_W Is Nothing Then
                    _VlJuros_vcr_W = TearOff.VlJuros_vcr
                End If
                Return _VlJuros_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_vcr() As AggregateParameter
            Get
                If _CapCorrecaoAtr_vcr_W Is Nothing Then
                    _CapCorrecaoAtr_vcr_W = TearOff.CapCorrecaoAtr_vcr
                End If
                Return _CapCorrecaoAtr_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtr_vcr() As AggregateParameter
            Get
                If _VlCorrecaoAtr_vcr_W Is Nothing Then
                    _VlCorrecaoAtr_vcr_W = TearOff.VlCorrecaoAtr_vcr
                End If
                Return _VlCorrecaoAtr_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_vcr() As AggregateParameter
            Get
                If _CapDescontoAntec_vcr_W Is Nothing Then
                    _CapDescontoAntec_vcr_W = TearOff.CapDescontoAntec_vcr
                End If
                Return _CapDescontoAntec_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_vcr() As AggregateParameter
            Get
                If _VlrDescAdiant_vcr_W Is Nothing Then
                    _VlrDescAdiant_vcr_W = TearOff.VlrDescAdiant_vcr
                End If
                Return _VlrDescAdiant_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapTaxaBol_vcr() As AggregateParameter
            Get
                If _CapTaxaBol_vcr_W Is Nothing Then
                    _CapTaxaBol_vcr_W = TearOff.CapTaxaBol_vcr
                End If
                Return _CapTaxaBol_vcr_W
            End Get
        End Property

        Public ReadOnly Property VlTaxaBol_vcr() As AggregateParameter
            Get
                If _VlTaxaBol_vcr_W Is Nothing Then
                    _VlTaxaBol_vcr_W = TearOff.VlTaxaBol_vcr
                End If
                Return _VlTaxaBol_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_vcr() As AggregateParameter
            Get
                If _CapDescontoCusta_vcr_W Is Nothing Then
                    _CapDescontoCusta_vcr_W = TearOff.CapDescontoCusta_vcr
                End If
                Return _CapDescontoCusta_vcr_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoCusta_vcr() As AggregateParameter
            Get
                If _ValDescontoCusta_vcr_W Is Nothing Then
                    _ValDescontoCusta_vcr_W = TearOff.ValDescontoCusta_vcr
                End If
                Return _ValDescontoCusta_vcr_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_vcr() As AggregateParameter
            Get
                If _ValDescontoImposto_vcr_W Is Nothing Then
                    _ValDescontoImposto_vcr_W = TearOff.ValDescontoImposto_vcr
                End If
                Return _ValDescontoImposto_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_vcr() As AggregateParameter
            Get
                If _CapRepasse_vcr_W Is Nothing Then
                    _CapRepasse_vcr_W = TearOff.CapRepasse_vcr
                End If
                Return _CapRepasse_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_vcr() As AggregateParameter
            Get
                If _CapAcrescimo_vcr_W Is Nothing Then
                    _CapAcrescimo_vcr_W = TearOff.CapAcrescimo_vcr
                End If
                Return _CapAcrescimo_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapDesconto_vcr() As AggregateParameter
            Get
                If _CapDesconto_vcr_W Is Nothing Then
                    _CapDesconto_vcr_W = TearOff.CapDesconto_vcr
                End If
                Return _CapDesconto_vcr_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_vcr() As AggregateParameter
            Get
                If _CapDescontoCondicional_vcr_W Is Nothing Then
                    _CapDescontoCondicional_vcr_W = TearOff.CapDescontoCondicional_vcr
                End If
                Return _CapDescontoCondicional_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The column-name string and the Parameters entry used for Data_vcr are chosen by the
        ''' TearOff getter, not here; this property only decides whether that getter is called.
        ''' </summary>
        Public ReadOnly Property Data_vcr() As AggregateParameter
            Get
                If _Data_vcr_W Is Nothing Then
                    _Data_vcr_W = TearOff.Data_vcr
                End If
                Return _Data_vcr_W
            End Get
        End Property

        ''' <summary>
        ''' The properties and the reset list follow the same column order, so a new column added
        ''' after StatusEnvioParcelaFidc_vcr gets its reset line after
        ''' _StatusEnvioParcelaFidc_vcr_W, which makes a missed line easy to spot.
        ''' </summary>
        Public ReadOnly Property StatusEnvioParcelaFidc_vcr() As AggregateParameter
            Get
                If _StatusEnvioParcelaFidc_vcr_W Is Nothing Then
                    _StatusEnvioParcelaFidc_vcr_W = TearOff.StatusEnvioParcelaFidc_vcr
                End If
                Return _StatusEnvioParcelaFidc_vcr_W
            End Get
        End Property


        ''' <summary>
        ''' Clears every cached parameter and flushes the aggregate parameters held by the entity's
        ''' query, so the next property read starts a fresh registration. Both halves are needed.
        ''' Flushing alone would leave the fields set, so a later read would return the old object
        ''' and never register it again. Clearing the fields alone would leave the old entries in
        ''' the query, and a later read would add a second one for the same column.
        ''' </summary>
        Public Sub AggregateClauseReset()

        ' Every backing field used by a clause property has to be listed here. A field left out
        ' keeps returning its old parameter after a reset, and that parameter is never registered
        ' again.
        _Id_vcr_W = Nothing
        ' The order of these lines carries no meaning; each one clears an independent field, so a
        ' new line can go anywhere in the list as long as it is before the flush.
        _Idvc_vcr_W = Nothing
        _Excluida_vcr_W = Nothing
        _Empresa_vcr_W = Nothing
        _Obra_vcr_W = Nothing
        _NumVend_vcr_W = Nothing
        _Tipo_vcr_W = Nothing
        _NumParc_vcr_W = Nothing
        _NumParcGer_vcr_W = Nothing
        _DataContabil_vcr_W = Nothing
        ' Setting the field to Nothing does not change the parameter object itself; a caller still
        ' holding it keeps a usable reference, but the clause will not hand that object out again.
        _DataEstorno_vcr_W = Nothing
        _Cap_vcr_W = Nothing
        _PadraoCobrancaOriginal_vcr_W = Nothing
        _UsrCad_vcr_W = Nothing
        _DataCad_vcr_W = Nothing
        _UsrExclusao_vcr_W = Nothing
        _TipoExclusao_vcr_W = Nothing
        _Valor_vcr_W = Nothing
        _ValorPrincipalPrice_vcr_W = Nothing
        _CapJuros_vcr_W = Nothing
        _VlJurosParc_vcr_W = Nothing
        _ValorJurosPrice_vcr_W = Nothing
        _VlJurosParcEmb_vcr_W = Nothing
        _CapCorrecao_vcr_W = Nothing
        _VlCorrecao_vcr_W = Nothing
        _VlCorrecaoEmb_vcr_W = Nothing
        _CapMulta_vcr_W = Nothing
        _VlMulta_vcr_W = Nothing
        _CapJurosAtr_vcr_W = Nothing
        _VlJuros_vcr_W = Nothing
        _CapCorrecaoAtr_vcr_W = Nothing
        _VlCorrecaoAtr_vcr_W = Nothing
        _CapDescontoAntec_vcr_W = Nothing
        _VlrDescAdiant_vcr_W = Nothing
        _CapTaxaBol_vcr_W = Nothing
        _VlTaxaBol_vcr_W = Nothing
        _CapDescontoCusta_vcr_W = Nothing
        _ValDescontoCusta_vcr_W = Nothing
        _ValDescontoImposto_vcr_W = Nothing
        _CapRepasse_vcr_W = Nothing
        _CapAcrescimo_vcr_W = Nothing
        _CapDesconto_vcr_W = Nothing
        _CapDescontoCondicional_vcr_W = Nothing
        _Data_vcr_W = Nothing
        ' This is the last field cleared. All clears run before the flush, so if
        ' FlushAggregateParameters throws, the caches are already empty while the query may still
        ' hold its entries, and later reads would add new ones next to them.
        _StatusEnvioParcelaFidc_vcr_W = Nothing

            ' For example, if Valor_vcr and VlMulta_vcr were read before the reset, both fields
            ' are now Nothing. The next read of Valor_vcr then creates a new parameter and
            ' registers it once, and VlMulta_vcr stays unregistered until it is read again.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Builds the parameters that AggregateClause caches. The clause passed in must not be
            ''' Nothing, because every property reaches the query through it. A missing clause is
            ''' not caught here and only fails at the first property read.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Only the clause reference is stored, not its query, so registrations made
                ' through this object go to the same Me._clause._entity.Query that
                ' AggregateClauseReset flushes.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the clause properties, these getters keep no cache: every read creates a new
            ''' AggregateParameter and adds it to the query. Go through the caching properties of
            ''' AggregateClause unless a second entry for the same column is really wanted.
            ''' </summary>
            Public ReadOnly Property Id_vcr() As AggregateParameter
                Get
                    ' The string literal matches the property name and the Parameters member; when
                    ' a column is renamed, all three are edited together.
                    Dim where As AggregateParameter = New AggregateParameter("Id_vcr", Parameters.Id_vcr)
                    ' Registration happens inside the getter, so merely evaluating the property
                    ' changes the query. This includes evaluation by a debugger watch window,
                    ' which runs property getters.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller gets back the very object that was just added, so changing it
                    ' afterwards changes the registered entry; a second read returns a different
                    ' object with its own entry.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Idvc_vcr() As AggregateParameter
                Get
                    ' Despite its name, the local holds an aggregate parameter, not a filter
                    ' condition; it pairs the column string with the matching Parameters entry.
                    Dim where As AggregateParameter = New AggregateParameter("Idvc_vcr", Parameters.Idvc_vcr)
                    ' Nothing is checked before adding: two reads of Idvc_vcr put two separate
                    ' entries for the same column into the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Excluida_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Excluida_vcr", Parameters.Excluida_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_vcr() As AggregateParameter
                Get
                    ' The first constructor argument is a plain string, so a typo in it is not
                    ' caught at compile time, while the second, Parameters.Empresa_vcr, is checked
                    ' by the compiler.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_vcr", Parameters.Empresa_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Obra_vcr", Parameters.Obra_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVend_vcr() As AggregateParameter
                Get
                    ' The parameter carries no value from any row; it only names the column and
                    ' its Parameters entry, and the query decides what to do with it.
                    Dim where As AggregateParameter = New AggregateParameter("NumVend_vcr", Parameters.NumVend_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_vcr", Parameters.Tipo_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_vcr() As AggregateParameter
                Get
                    ' Worked count: one read of NumParc_vcr followed by two reads of
                    ' NumParcGer_vcr through this class adds three entries in that order, two of
                    ' them for the same column.
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_vcr", Parameters.NumParc_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParcGer_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParcGer_vcr", Parameters.NumParcGer_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataContabil_vcr() As AggregateParameter
                Get
                    ' If _clause is Nothing, evaluating Me._clause._entity throws here, after the
                    ' parameter is built but before AddAggregateParameter runs, so a failed read
                    ' leaves the query unchanged.
                    Dim where As AggregateParameter = New AggregateParameter("DataContabil_vcr", Parameters.DataContabil_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEstorno_vcr() As AggregateParameter
                Get
                    ' AggregateClause.DataEstorno_vcr calls this getter on its first read only;
                    ' after that the clause stops calling it until a reset, while direct calls
                    ' here keep adding entries.
                    Dim where As AggregateParameter = New AggregateParameter("DataEstorno_vcr", Parameters.DataEstorno_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Cap_vcr", Parameters.Cap_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PadraoCobrancaOriginal_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PadraoCobrancaOriginal_vcr", Parameters.PadraoCobrancaOriginal_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrCad_vcr", Parameters.UsrCad_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataCad_vcr", Parameters.DataCad_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrExclusao_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UsrExclusao_vcr", Parameters.UsrExclusao_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoExclusao_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoExclusao_vcr", Parameters.TipoExclusao_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_vcr() As AggregateParameter
                Get
                    ' AggregateClause.Valor_vcr reaches this getter once per reset, and the
                    ' example in AggregateClauseReset relies on each call adding exactly one new
                    ' entry.
                    Dim where As AggregateParameter = New AggregateParameter("Valor_vcr", Parameters.Valor_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorPrincipalPrice_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorPrincipalPrice_vcr", Parameters.ValorPrincipalPrice_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapJuros_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapJuros_vcr", Parameters.CapJuros_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlJurosParc_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParc_vcr", Parameters.VlJurosParc_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorJurosPrice_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValorJurosPrice_vcr", Parameters.ValorJurosPrice_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlJurosParcEmb_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcEmb_vcr", Parameters.VlJurosParcEmb_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCorrecao_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_vcr", Parameters.CapCorrecao_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlCorrecao_vcr() As AggregateParameter
                Get
                    ' Each call allocates a new AggregateParameter, so a loop that reads
                    ' VlCorrecao_vcr here ten times leaves ten entries and ten distinct objects in
                    ' the query.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecao_vcr", Parameters.VlCorrecao_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlCorrecaoEmb_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmb_vcr", Parameters.VlCorrecaoEmb_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapMulta_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapMulta_vcr", Parameters.CapMulta_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlMulta_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlMulta_vcr", Parameters.VlMulta_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapJurosAtr_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_vcr", Parameters.CapJurosAtr_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlJuros_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJuros_vcr", Parameters.VlJuros_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapCorrecaoAtr_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_vcr", Parameters.CapCorrecaoAtr_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlCorrecaoAtr_vcr() As AggregateParameter
                Get
                    ' The getters share no state except _clause, so reading one column never
                    ' changes what another getter builds or returns.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoAtr_vcr", Parameters.VlCorrecaoAtr_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoAntec_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_vcr", Parameters.CapDescontoAntec_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlrDescAdiant_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlrDescAdiant_vcr", Parameters.VlrDescAdiant_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapTaxaBol_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_vcr", Parameters.CapTaxaBol_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VlTaxaBol_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlTaxaBol_vcr", Parameters.VlTaxaBol_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCusta_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCusta_vcr", Parameters.CapDescontoCusta_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoCusta_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoCusta_vcr", Parameters.ValDescontoCusta_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDescontoImposto_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ValDescontoImposto_vcr", Parameters.ValDescontoImposto_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapRepasse_vcr() As AggregateParameter
                Get
                    ' This getter is paired with AggregateClause.CapRepasse_vcr, which reads
                    ' TearOff.CapRepasse_vcr by name; renaming one without the other stops the
                    ' clause property from compiling.
                    Dim where As AggregateParameter = New AggregateParameter("CapRepasse_vcr", Parameters.CapRepasse_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapAcrescimo_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_vcr", Parameters.CapAcrescimo_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDesconto_vcr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDesconto_vcr", Parameters.CapDesconto_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapDescontoCondicional_vcr() As AggregateParameter
                Get
                    ' Like every getter here, it calls AddAggregateParameter before returning, so
                    ' the object the caller receives is already part of the query.
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoCondicional_vcr", Parameters.CapDescontoCondicional_vcr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set only in the constructor; every property of this class registers against the
            ''' query of this clause's entity.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class

#End Region

End Class
