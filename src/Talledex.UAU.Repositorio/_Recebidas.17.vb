' Builds the aggregate part of a query for the _Recebidas entity, which inherits SqlClientEntity.
' AggregateClause keeps one _W field per column, and AggregateClauseReset sets all of them to
' Nothing and then calls FlushAggregateParameters on its entity's query. TearOffAggregateParameter
' wraps one AggregateClause and has one read-only property per column. Each read of a property
' creates an AggregateParameter from the column's name literal and the matching Parameters member,
' then adds it to that same query. Control runs from the tear-off to the clause to _entity.Query,
' so that query is the only state the reset and the tear-off share. The order of property reads
' and resets decides which parameters are on the query when the flush runs.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "AggregateClause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Puts the clause back to an empty state. Every _W field is set to Nothing and the
        ''' query's pending aggregate parameters are flushed. A _W field left out of this list
        ''' keeps its value across a reset, so each new field must be added here too.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Assigning Nothing in Visual Basic gives the default value of the field's declared
            ' type. A reference-typed _W field becomes a null reference and a value-typed one
            ' becomes its zero value, so this list works without knowing each field's type.
            Me._Empresa_rec_W = Nothing
            Me._NumVend_Rec_W = Nothing
            Me._Obra_Rec_W = Nothing
            Me._NumParc_Rec_W = Nothing
            Me._ParcType_Rec_W = Nothing
            Me._Tipo_Rec_W = Nothing
            Me._NumParcGer_Rec_W = Nothing
            Me._NumReceb_Rec_W = Nothing
            ' Each date field is cleared on its own line, like every other field. No assignment
            ' reads another field, so a value left in one field never carries over into another
            ' during the reset.
            Me._Data_Rec_W = Nothing
            Me._PorcentVl_Rec_W = Nothing
            ' Both halves of each plain/Conf pair are cleared, for example _Valor_Rec_W on the
            ' line above and _ValorConf_Rec_W here. A reset therefore never leaves only one half
            ' of a pair holding a value.
            Me._Valor_Rec_W = Nothing
            Me._ValorConf_Rec_W = Nothing
            Me._VlCorrecao_Rec_W = Nothing
            Me._VlCorrecaoConf_Rec_W = Nothing
            Me._VlMulta_Rec_W = Nothing
            Me._VlMultaConf_Rec_W = Nothing
            Me._VlJurosParc_Rec_W = Nothing
            Me._VlJurosParcConf_Rec_W = Nothing
            Me._VlJuros_Rec_W = Nothing
            Me._VlJurosConf_Rec_W = Nothing
            Me._VlDesconto_Rec_W = Nothing
            Me._VlDescontoConf_Rec_W = Nothing
            ' Here the Conf field comes before its plain counterpart, and _VlCorrecaoAtrConf_Rec_W
            ' does the same further down. Each line is a plain assignment of Nothing, so
            ' reordering lines in this list does not change the end state.
            Me._VlAcresConf_Rec_W = Nothing
            Me._VlAcres_Rec_W = Nothing
            Me._Status_Rec_W = Nothing
            Me._User_Rec_W = Nothing
            Me._UserDesc_Rec_W = Nothing
            Me._OrigParc_Rec_W = Nothing
            Me._DataVenci_Rec_W = Nothing
            Me._Cliente_Rec_W = Nothing
            Me._EParte_Rec_W = Nothing
            Me._JurosParc_Rec_W = Nothing
            Me._ComoParc_Rec_W = Nothing
            Me._IdxReaj_Rec_W = Nothing
            Me._AmortParc_Rec_W = Nothing
            Me._BegEndParc_Rec_W = Nothing
            Me._DtIdxParc_Rec_W = Nothing
            Me._DtJurParc_Rec_W = Nothing
            ' _Cap_Rec_W is its own field, separate from the _CapJuros_Rec_W, _CapMulta_Rec_W and
            ' other Cap fields below. Each of those needs its own assignment to be cleared.
            Me._Cap_Rec_W = Nothing
            Me._TotParc_Rec_W = Nothing
            Me._DtParc_Rec_W = Nothing
            Me._ValorResiduo_Rec_W = Nothing
            Me._GrupoIdx_Rec_W = Nothing
            Me._GrupoParc_Rec_W = Nothing
            Me._DtCalReaj_Rec_W = Nothing
            Me._VlrDescAdiant_Rec_W = Nothing
            Me._VlCorrecaoAtrConf_Rec_W = Nothing
            Me._VlCorrecaoAtr_Rec_W = Nothing
            ' The run of Cap fields from here to _CapDesconto_Rec_W is cleared one line at a time.
            ' Nothing groups them, so leaving one line out would leave only that field set after a
            ' reset.
            Me._CapCorrecaoAtr_Rec_W = Nothing
            Me._CapJuros_Rec_W = Nothing
            Me._CapCorrecao_Rec_W = Nothing
            Me._CapMulta_Rec_W = Nothing
            Me._CapJurosAtr_Rec_W = Nothing
            Me._CapAcrescimo_Rec_W = Nothing
            Me._CapDesconto_Rec_W = Nothing
            Me._Anexos_Rec_W = Nothing
            Me._CapDescontoAntec_Rec_W = Nothing
            Me._VlJurosParcEmb_Rec_W = Nothing
            Me._VlJurosParcEmbConf_Rec_W = Nothing
            Me._VlCorrecaoEmb_Rec_W = Nothing
            Me._VlCorrecaoEmbConf_Rec_W = Nothing
            Me._CapTaxaBol_Rec_W = Nothing
            Me._VlTaxaBol_Rec_W = Nothing
            Me._VlTaxaBolConf_Rec_W = Nothing
            Me._NumCtp_Rec_W = Nothing
            Me._OrigemCusta_Rec_W = Nothing
            ' From here on, several fields end in "_rec_W" with a lowercase r. Visual Basic
            ' identifiers are not case-sensitive, so this name and a "_Rec_W" spelling refer to
            ' the same field, and the compiler rejects a second declaration that differs only in
            ' case.
            Me._CobrarMulta_rec_W = Nothing
            Me._CobrarJurosAtr_rec_W = Nothing
            Me._CobrarTxAdm_rec_W = Nothing
            Me._CobrarImposto_rec_W = Nothing
            Me._CobrarCorrecao_rec_W = Nothing
            Me._CobrarCPMF_rec_W = Nothing
            Me._RepassarLocador_rec_W = Nothing
            Me._ValDescontoCusta_rec_W = Nothing
            Me._ValDescontoCustaConf_rec_W = Nothing
            Me._CapDescontoCusta_rec_W = Nothing
            Me._ValDescontoImposto_rec_W = Nothing
            Me._ValDescontoImpostoConf_rec_W = Nothing
            Me._TotParcGrupo_rec_W = Nothing
            Me._DataCad_Rec_W = Nothing
            Me._DtJurosComJuros_Rec_W = Nothing
            Me._Obs_rec_W = Nothing
            ' Fields with long names are cleared in the same way as the short ones. The list
            ' clears only what it names, so its length has no effect on which fields are reset.
            Me._DataIniPeriodoAluguel_rec_W = Nothing
            Me._CapRepasse_Rec_W = Nothing
            Me._NumeroBanco_rec_W = Nothing
            Me._ContaBanco_rec_W = Nothing
            Me._NumPcb_rec_W = Nothing
            Me._DataSegJuros_rec_W = Nothing
            Me._PorcSegJuros_rec_W = Nothing
            Me._CarenciaAtraso_rec_W = Nothing
            Me._CarenciaAtrasoCorrecao_rec_W = Nothing
            Me._CobrarJurosProRata_rec_W = Nothing
            Me._TipoSeguro_rec_W = Nothing
            Me._ValorPrincipalPrice_rec_W = Nothing
            Me._ValorJurosPrice_rec_W = Nothing
            Me._CobrarJurosProRataPrimeiroMes_rec_W = Nothing
            Me._CapDescontoCondicional_rec_W = Nothing
            Me._ValDescontoCondicional_rec_W = Nothing
            Me._ValDescontoCondicionalConf_rec_W = Nothing
            ' Calling the reset twice in a row repeats the same assignments and leaves the fields
            ' as they were after the first call. Only the FlushAggregateParameters call below is
            ' issued a second time.
            Me._NumMdrPreferencial_rec_W = Nothing

            ' The flush runs after the fields are cleared. If _entity or its Query is Nothing,
            ' this line throws, but the fields above are already Nothing by then, so a failed
            ' reset still leaves them cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each tear-off only builds parameters and hands them to the clause's query. It
            ''' keeps no list of its own, so any number of tear-offs on one clause all add to
            ''' the same query.
            ''' </summary>
            Private _clause As AggregateClause

            ''' <summary>
            ''' Only a reference to the clause is stored, and nothing is checked here. A Nothing
            ''' clause surfaces later, as a NullReferenceException on the first property read,
            ''' not at construction.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                ' Constructing a tear-off adds nothing to the query. Parameters reach it only when
                ' a property is read. Because only the clause is stored, each read follows
                ' _clause._entity.Query again, so if the clause's entity or query is replaced
                ' after construction, later reads register on the new query.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The property takes no arguments and has no backing field. It touches only the query
            ''' reached through _clause, so every read has the same effect: one new parameter is
            ''' added.
            ''' </summary>
            Public ReadOnly Property Empresa_rec() As AggregateParameter
                Get
                    ' Every read of this property builds a new AggregateParameter and
                    ' registers it, so the getter has a side effect. Reading it twice, for
                    ' example once to test and once to configure, registers two parameters for
                    ' the same column. Keep the returned object in a local when it is needed
                    ' more than once. All properties in this class follow this pattern.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_rec", Parameters.Empresa_rec)
                    ' The parameter is registered before it is returned. A caller that only
                    ' reads the property and discards the result still adds it to the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' A new object is built on every read, so two reads never return the same
                    ' instance. For example, tearOff.Empresa_rec Is tearOff.Empresa_rec evaluates
                    ' to False, and that one expression leaves two parameters on the query.
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The query gets the string literal inside the getter, not the property name. Renaming
            ''' this property by itself therefore leaves the column name handed to the query
            ''' unchanged.
            ''' </summary>
            Public ReadOnly Property NumVend_Rec() As AggregateParameter
                Get
                    ' The literal and the Parameters member are written independently. Both
                    ' must name the same column, or the query gets one column's name paired
                    ' with another column's parameter.
                    Dim where As AggregateParameter = New AggregateParameter("NumVend_Rec", Parameters.NumVend_Rec)
                    ' If the clause's _entity or that entity's Query is Nothing, this line throws
                    ' after the AggregateParameter on the line above has been built. That object
                    ' is then dropped, and the caller gets the exception instead of a parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Example: reading Empresa_rec, then NumVend_Rec, then NumVend_Rec again makes
                    ' three AddAggregateParameter calls. Two of them carry a parameter built from
                    ' the "NumVend_Rec" literal.
                    Return where
                End Get
            End Property


            Public ReadOnly Property Obra_Rec() As AggregateParameter
                Get
                    ' A debugger watch or hover that evaluates this property runs the getter.
                    ' Inspecting it while stepping through code therefore adds a parameter to the
                    ' query, just as a read in the code would.
                    Dim where As AggregateParameter = New AggregateParameter("Obra_Rec", Parameters.Obra_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumParc_Rec() As AggregateParameter
                Get
                    ' NumParc_Rec and NumParcGer_Rec are separate columns with separate
                    ' literals. Reading one does not register the other.
                    Dim where As AggregateParameter = New AggregateParameter("NumParc_Rec", Parameters.NumParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ParcType_Rec() As AggregateParameter
                Get
                    ' Passing tearOff.ParcType_Rec straight into another call still runs this
                    ' getter first. The parameter is already on the query before the called method
                    ' begins.
                    Dim where As AggregateParameter = New AggregateParameter("ParcType_Rec", Parameters.ParcType_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Tipo_Rec", Parameters.Tipo_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumParcGer_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumParcGer_Rec", Parameters.NumParcGer_Rec)
                    ' The getter makes exactly one AddAggregateParameter call per read. It does
                    ' not check whether the query already holds a parameter built from the same
                    ' literal.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumReceb_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumReceb_Rec", Parameters.NumReceb_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Data_Rec() As AggregateParameter
                Get
                    ' Data_Rec is one of several date columns, along with DataVenci_Rec,
                    ' DtParc_Rec and DtCalReaj_Rec. Each has its own property and literal, so
                    ' aggregating one date never brings in another.
                    Dim where As AggregateParameter = New AggregateParameter("Data_Rec", Parameters.Data_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PorcentVl_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PorcentVl_Rec", Parameters.PorcentVl_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Valor_Rec() As AggregateParameter
                Get
                    ' Example: aggregating Valor_Rec, VlCorrecao_Rec and VlMulta_Rec takes three
                    ' reads and leaves three parameters on the query, one built from each literal.
                    Dim where As AggregateParameter = New AggregateParameter("Valor_Rec", Parameters.Valor_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValorConf_Rec() As AggregateParameter
                Get
                    ' ValorConf_Rec is a separate column from Valor_Rec. Aggregating both
                    ' takes two reads and registers two parameters, and neither read affects
                    ' the other.
                    Dim where As AggregateParameter = New AggregateParameter("ValorConf_Rec", Parameters.ValorConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecao_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecao_Rec", Parameters.VlCorrecao_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecaoConf_Rec() As AggregateParameter
                Get
                    ' Same pairing as Valor_Rec and ValorConf_Rec. The plain and Conf columns
                    ' each need their own read.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoConf_Rec", Parameters.VlCorrecaoConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlMulta_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlMulta_Rec", Parameters.VlMulta_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlMultaConf_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlMultaConf_Rec", Parameters.VlMultaConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJurosParc_Rec() As AggregateParameter
                Get
                    ' The second constructor argument is the Parameters member spelled the same as
                    ' the property and the literal. All three must stay in step whenever one of
                    ' them is renamed.
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParc_Rec", Parameters.VlJurosParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJurosParcConf_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcConf_Rec", Parameters.VlJurosParcConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJuros_Rec() As AggregateParameter
                Get
                    ' VlJuros_Rec is a different column from VlJurosParc_Rec above. Reading one
                    ' registers nothing for the other, even though their names share a prefix.
                    Dim where As AggregateParameter = New AggregateParameter("VlJuros_Rec", Parameters.VlJuros_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJurosConf_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosConf_Rec", Parameters.VlJurosConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlDesconto_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlDesconto_Rec", Parameters.VlDesconto_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlDescontoConf_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlDescontoConf_Rec", Parameters.VlDescontoConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlAcresConf_Rec() As AggregateParameter
                Get
                    ' Here the Conf column is declared before its plain counterpart, the
                    ' reverse of the pairs above. Declaration order has no effect, because
                    ' each getter is independent and runs only when read.
                    Dim where As AggregateParameter = New AggregateParameter("VlAcresConf_Rec", Parameters.VlAcresConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlAcres_Rec() As AggregateParameter
                Get
                    ' A caller that wants both VlAcresConf_Rec and VlAcres_Rec reads each property
                    ' once. Reading them in that order makes the two AddAggregateParameter calls
                    ' in that same order.
                    Dim where As AggregateParameter = New AggregateParameter("VlAcres_Rec", Parameters.VlAcres_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Status_Rec() As AggregateParameter
                Get
                    ' Status_Rec registers like any other column. No filtering by status
                    ' happens here, only registration of the parameter.
                    Dim where As AggregateParameter = New AggregateParameter("Status_Rec", Parameters.Status_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property User_Rec() As AggregateParameter
                Get
                    ' User_Rec and UserDesc_Rec have separate literals and separate Parameters
                    ' members. Each read adds only the parameter for its own column.
                    Dim where As AggregateParameter = New AggregateParameter("User_Rec", Parameters.User_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UserDesc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UserDesc_Rec", Parameters.UserDesc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property OrigParc_Rec() As AggregateParameter
                Get
                    ' OrigParc_Rec is separate from OrigemCusta_Rec further down. Because both
                    ' names start with "Orig", check the literal before wiring either one in.
                    Dim where As AggregateParameter = New AggregateParameter("OrigParc_Rec", Parameters.OrigParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataVenci_Rec() As AggregateParameter
                Get
                    ' DataVenci_Rec is a different column from Data_Rec. Reading the wrong one
                    ' registers a parameter on the other date.
                    Dim where As AggregateParameter = New AggregateParameter("DataVenci_Rec", Parameters.DataVenci_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Cliente_Rec() As AggregateParameter
                Get
                    ' Cliente_Rec follows the same pattern. The returned parameter is the one
                    ' already added to the query.
                    Dim where As AggregateParameter = New AggregateParameter("Cliente_Rec", Parameters.Cliente_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property EParte_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("EParte_Rec", Parameters.EParte_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property JurosParc_Rec() As AggregateParameter
                Get
                    ' JurosParc_Rec differs from VlJurosParc_Rec only by the "Vl" prefix. The
                    ' literal here has no prefix, so this read never registers the VlJurosParc_Rec
                    ' column.
                    Dim where As AggregateParameter = New AggregateParameter("JurosParc_Rec", Parameters.JurosParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ComoParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("ComoParc_Rec", Parameters.ComoParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property IdxReaj_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("IdxReaj_Rec", Parameters.IdxReaj_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property AmortParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("AmortParc_Rec", Parameters.AmortParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property BegEndParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("BegEndParc_Rec", Parameters.BegEndParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DtIdxParc_Rec() As AggregateParameter
                Get
                    ' DtIdxParc_Rec and DtJurParc_Rec just below are two date columns with nearly
                    ' identical names. Each getter passes only its own literal.
                    Dim where As AggregateParameter = New AggregateParameter("DtIdxParc_Rec", Parameters.DtIdxParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DtJurParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtJurParc_Rec", Parameters.DtJurParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Cap_Rec() As AggregateParameter
                Get
                    ' Cap_Rec is a distinct column from the named Cap columns further down,
                    ' such as CapJuros_Rec and CapMulta_Rec.
                    Dim where As AggregateParameter = New AggregateParameter("Cap_Rec", Parameters.Cap_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property TotParc_Rec() As AggregateParameter
                Get
                    ' TotParc_Rec has its own literal and Parameters member. A name that only
                    ' starts the same way, such as a Grupo variant, is not reached through this
                    ' property.
                    Dim where As AggregateParameter = New AggregateParameter("TotParc_Rec", Parameters.TotParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DtParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DtParc_Rec", Parameters.DtParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ValorResiduo_Rec() As AggregateParameter
                Get
                    ' ValorResiduo_Rec is a column of its own and is not tied to Valor_Rec.
                    ' Aggregating both still takes two reads.
                    Dim where As AggregateParameter = New AggregateParameter("ValorResiduo_Rec", Parameters.ValorResiduo_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property GrupoIdx_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GrupoIdx_Rec", Parameters.GrupoIdx_Rec)
                    ' GrupoIdx_Rec and GrupoParc_Rec are distinct columns. Each read registers
                    ' exactly one parameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property GrupoParc_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("GrupoParc_Rec", Parameters.GrupoParc_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DtCalReaj_Rec() As AggregateParameter
                Get
                    ' DtCalReaj_Rec follows the same build-then-add order as every getter here.
                    ' The parameter is on the query before the caller can touch the returned
                    ' object.
                    Dim where As AggregateParameter = New AggregateParameter("DtCalReaj_Rec", Parameters.DtCalReaj_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlrDescAdiant_Rec() As AggregateParameter
                Get
                    ' This name uses the prefix "Vlr", while most value columns here use "Vl". The
                    ' literal keeps "Vlr" exactly, and it must keep matching the Parameters member
                    ' spelled the same way.
                    Dim where As AggregateParameter = New AggregateParameter("VlrDescAdiant_Rec", Parameters.VlrDescAdiant_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecaoAtrConf_Rec() As AggregateParameter
                Get
                    ' VlCorrecaoAtrConf_Rec also precedes VlCorrecaoAtr_Rec. Moving properties
                    ' within this class changes nothing at run time.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoAtrConf_Rec", Parameters.VlCorrecaoAtrConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecaoAtr_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoAtr_Rec", Parameters.VlCorrecaoAtr_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapCorrecaoAtr_Rec() As AggregateParameter
                Get
                    ' The Cap columns form their own set, with no Conf counterpart among these
                    ' properties. Reading one registers a single parameter.
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecaoAtr_Rec", Parameters.CapCorrecaoAtr_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapJuros_Rec() As AggregateParameter
                Get
                    ' CapJuros_Rec is one of the Cap columns. Like the others, each read adds one
                    ' parameter and returns it.
                    Dim where As AggregateParameter = New AggregateParameter("CapJuros_Rec", Parameters.CapJuros_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapCorrecao_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapCorrecao_Rec", Parameters.CapCorrecao_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapMulta_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapMulta_Rec", Parameters.CapMulta_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapJurosAtr_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapJurosAtr_Rec", Parameters.CapJurosAtr_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapAcrescimo_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapAcrescimo_Rec", Parameters.CapAcrescimo_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapDesconto_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDesconto_Rec", Parameters.CapDesconto_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Anexos_Rec() As AggregateParameter
                Get
                    ' Anexos_Rec registers in the same way as the numeric and date columns.
                    ' Nothing in the getter depends on the kind of data the column holds.
                    Dim where As AggregateParameter = New AggregateParameter("Anexos_Rec", Parameters.Anexos_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapDescontoAntec_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapDescontoAntec_Rec", Parameters.CapDescontoAntec_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJurosParcEmb_Rec() As AggregateParameter
                Get
                    ' VlJurosParcEmb_Rec and VlJurosParcEmbConf_Rec are distinct from
                    ' VlJurosParc_Rec and VlJurosParcConf_Rec. Pick the exact property, since
                    ' similar names map to different literals.
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcEmb_Rec", Parameters.VlJurosParcEmb_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlJurosParcEmbConf_Rec() As AggregateParameter
                Get
                    ' This is the Conf half of the Emb interest pair. Aggregating the plain and
                    ' Conf halves takes one read of VlJurosParcEmb_Rec and one of this property,
                    ' which adds two parameters.
                    Dim where As AggregateParameter = New AggregateParameter("VlJurosParcEmbConf_Rec", Parameters.VlJurosParcEmbConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecaoEmb_Rec() As AggregateParameter
                Get
                    ' The Emb correction pair is likewise separate from VlCorrecao_Rec and
                    ' VlCorrecaoConf_Rec.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmb_Rec", Parameters.VlCorrecaoEmb_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlCorrecaoEmbConf_Rec() As AggregateParameter
                Get
                    ' Example: reading VlCorrecao_Rec, VlCorrecaoConf_Rec, VlCorrecaoEmb_Rec and
                    ' this property once each adds four parameters, each built from a different
                    ' literal.
                    Dim where As AggregateParameter = New AggregateParameter("VlCorrecaoEmbConf_Rec", Parameters.VlCorrecaoEmbConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CapTaxaBol_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CapTaxaBol_Rec", Parameters.CapTaxaBol_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlTaxaBol_Rec() As AggregateParameter
                Get
                    ' VlTaxaBol_Rec and VlTaxaBolConf_Rec follow the plain/Conf pattern, while
                    ' CapTaxaBol_Rec above stands alone.
                    Dim where As AggregateParameter = New AggregateParameter("VlTaxaBol_Rec", Parameters.VlTaxaBol_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property VlTaxaBolConf_Rec() As AggregateParameter
                Get
                    ' VlTaxaBolConf_Rec is the Conf half of the VlTaxaBol_Rec pair. It is not
                    ' linked to CapTaxaBol_Rec, which needs its own read.
                    Dim where As AggregateParameter = New AggregateParameter("VlTaxaBolConf_Rec", Parameters.VlTaxaBolConf_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumCtp_Rec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumCtp_Rec", Parameters.NumCtp_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property OrigemCusta_Rec() As AggregateParameter
                Get
                    ' OrigemCusta_Rec registers one parameter per read. Reading it does not add
                    ' OrigParc_Rec, despite the shared prefix.
                    Dim where As AggregateParameter = New AggregateParameter("OrigemCusta_Rec", Parameters.OrigemCusta_Rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CobrarMulta_rec() As AggregateParameter
                Get
                    ' The "_rec" ending is lowercase here, unlike the "_Rec" properties above,
                    ' and the literal matches it character for character. Keep the two
                    ' identical when editing either.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarMulta_rec", Parameters.CobrarMulta_rec)
                    ' Property names are not case-sensitive in Visual Basic, so a caller writing
                    ' CobrarMulta_Rec still reaches this getter. The parameter is built from the
                    ' literal "CobrarMulta_rec" exactly as written here.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CobrarJurosAtr_rec() As AggregateParameter
                Get
                    ' Same lowercase "_rec" spelling as CobrarMulta_rec. The literal and the
                    ' property are kept identical.
                    Dim where As AggregateParameter = New AggregateParameter("CobrarJurosAtr_rec", Parameters.CobrarJurosAtr_rec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' Example of ordering with the reset: reading CobrarMulta_rec and
                    ' CobrarJurosAtr_rec once each and then calling AggregateClauseReset means
                    ' both parameters were added to the query before the reset's
                    ' FlushAggregateParameters call. Reads made after the reset add their
                    ' parameters only after that call.
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
