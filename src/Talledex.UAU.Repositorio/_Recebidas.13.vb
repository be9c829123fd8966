' Builds equality filters on the columns of the _Recebidas entity and registers each filter on
' that entity's query. The nested TearOffWhereParameter creates a new WhereParameter with the
' Equal operand on every property read. It hands that parameter to Query.AddWhereParemeter
' together with the entity's QuerySource. The WhereClause properties sit in front of the tear-off
' and keep one parameter per column in a backing field, so a column is registered once per clause
' until reset. WhereClauseReset sets every backing field back to Nothing and then flushes the
' query's where parameters, so the cache and the query start over together.
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _Recebidas
    Inherits SqlClientEntity

#Region "Where Clause"

    Partial Public Class WhereClause

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffWhereParameter
            ''' <summary>
            ''' A tear-off getter builds a new WhereParameter and adds it to the query on every
            ''' read, so two reads of Empresa_rec leave two Equal conditions on that column. It
            ''' holds no cache of its own; the cached properties of WhereClause below read each
            ''' tear-off getter once and keep the result.
            ''' </summary>
            Private _clause As WhereClause
            ''' <summary>
            ''' The clause must not be Nothing, because every getter reaches the query through
            ''' _clause._entity and would throw a NullReferenceException otherwise.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' Only the reference is stored here. Each getter below looks up _clause._entity
                ' when it is read, not when the tear-off is built. So a condition lands on
                ' whatever query the clause's entity holds at the moment of the read.
                _clause = clause
            End Sub


            ''' <summary>
            ''' Each read has a side effect: a fresh parameter is registered on the owning
            ''' entity's query. Read it once and keep the returned reference rather than reading
            ''' the property again.
            ''' </summary>
            Public ReadOnly Property Empresa_rec() As WhereParameter
                Get
                    ' The string is the column name the condition is built on, and
                    ' Parameters.Empresa_rec is passed as its parameter. Keep the two in step
                    ' when a column is renamed. The condition starts out with the Equal
                    ' operand.
                    Dim e As WhereParameter = New WhereParameter("Empresa_rec", Parameters.Empresa_rec, WhereParameter.Operand.Equal)
                    ' The condition is added against the entity's QuerySource, so it applies
                    ' to that entity's query and no other.
                    _clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, e)
                    ' The object returned is the same instance that was just passed to
                    ' AddWhereParemeter.
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Example: reading NumVend_Rec and then Empresa_rec registers two conditions on two
            ''' different columns, one per read, in that order. Neither read replaces or merges with
            ''' the other.
            ''' </summary>
            Public ReadOnly Property NumVend_Rec() As WhereParameter
                Get
                    ' Same pattern as Empresa_rec: every read adds another NumVend_Rec
                    ' condition to the query.
                    Dim e As WhereParameter = New WhereParameter("NumVend_Rec", Parameters.NumVend_Rec, WhereParameter.Operand.Equal)
                    ' Registration happens before the Return, so the condition is already on the
                    ' query even if the caller never uses the returned reference, for instance by
                    ' storing it in a variable it does not read again.
                    _clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, e)
                    ' A later read of NumVend_Rec returns a new object, not this one. This
                    ' reference is therefore the caller's only handle on this particular
                    ' condition.
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Obra_Rec follows the same create, register and return order. A caller that needs the
            ''' Obra_Rec condition again must keep the returned reference, because nothing in the
            ''' tear-off class stores it.
            ''' </summary>
            Public ReadOnly Property Obra_Rec() As WhereParameter
                Get
                    ' The literal "Obra_Rec" and Parameters.Obra_Rec must name the same column.
                    ' The getter has no check that would catch a pairing of one column's name with
                    ' another column's parameter.
                    Dim e As WhereParameter = New WhereParameter("Obra_Rec", Parameters.Obra_Rec, WhereParameter.Operand.Equal)
                    ' QuerySource is passed alongside the parameter so the query files the
                    ' condition under the entity's own source. Both values are read from the same
                    ' _entity on this one read.
                    _clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, e)
                    Return e
                End Get
            End Property
            ''' <summary>
            ''' Example: three reads of NumParc_Rec add three Equal conditions on NumParc_Rec, each
            ''' a separate WhereParameter object. Code that wants a single condition per column
            ''' should read through a cached property rather than the tear-off.
            ''' </summary>
            Public ReadOnly Property NumParc_Rec() As WhereParameter
                Get
                    ' The operand is fixed at Equal here. The getter takes no argument, so it
                    ' cannot choose any other comparison.
                    Dim e As WhereParameter = New WhereParameter("NumParc_Rec", Parameters.NumParc_Rec, WhereParameter.Operand.Equal)
                    ' Each tear-off getter shown uses this same call shape, so a change to how
                    ' conditions are registered has to be repeated in every one of them.
                    _clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, e)
                    Return e
                End Get
            End Property

        End Class
#End Region

        ''' <summary>
        ''' The column filters below are built lazily and cached, one backing field per column.
        ''' Because a tear-off getter adds a parameter on each call, the cache means the first
        ''' read registers the condition and later reads return that same object. For example,
        ''' reading VlAcres_Rec twice yields one object and adds one condition. The cache lasts
        ''' until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property VlDescontoConf_Rec() As WhereParameter
            Get
                ' Nothing in the backing field means this column's filter has not been built
                ' since construction or the last reset. The tear-off is called only while the
                ' field is Nothing, so a tear-off that returned Nothing would be called again
                ' on the next read.
                If _VlDescontoConf_Rec_W Is Nothing Then
                    ' This is the only place the tear-off is read for this column, and so the
                    ' only point where this column's condition is added to the query.
                    _VlDescontoConf_Rec_W = TearOff.VlDescontoConf_Rec
                End If
                ' The field is returned whether it was filled on this read or on an earlier one.
                ' Either way, the caller receives the object the tear-off produced first since
                ' construction or the last reset.
                Return _VlDescontoConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Example: reading VlAcresConf_Rec, then VlDescontoConf_Rec, then VlAcresConf_Rec again
        ''' registers exactly two conditions, one for each column, in the order VlAcresConf_Rec then
        ''' VlDescontoConf_Rec. The third read only returns the cached object.
        ''' </summary>
        Public ReadOnly Property VlAcresConf_Rec() As WhereParameter
            Get
                ' Is compares references, not the parameter's contents, so a cached parameter
                ' counts as built whatever its state.
                If _VlAcresConf_Rec_W Is Nothing Then
                    ' Storing the tear-off result in this field is what ties the column to a
                    ' single registration. A read of TearOff.VlAcresConf_Rec made anywhere else
                    ' bypasses this field and is not reflected in it.
                    _VlAcresConf_Rec_W = TearOff.VlAcresConf_Rec
                End If
                Return _VlAcresConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' VlAcres_Rec and VlAcresConf_Rec have separate backing fields, so filtering on one
        ''' neither builds nor registers the other.
        ''' </summary>
        Public ReadOnly Property VlAcres_Rec() As WhereParameter
            Get
                If _VlAcres_Rec_W Is Nothing Then
                    _VlAcres_Rec_W = TearOff.VlAcres_Rec
                End If
                Return _VlAcres_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Example: read Status_Rec, call WhereClauseReset, then read Status_Rec again. The two
        ''' reads return different objects. The flush in between removes the first condition from
        ''' the query, and the second read registers a new one.
        ''' </summary>
        Public ReadOnly Property Status_Rec() As WhereParameter
            Get
                If _Status_Rec_W Is Nothing Then
                    _Status_Rec_W = TearOff.Status_Rec
                End If
                Return _Status_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' User_Rec and UserDesc_Rec are independent columns. Each has its own field and is
        ''' registered on its own first read.
        ''' </summary>
        Public ReadOnly Property User_Rec() As WhereParameter
            Get
                If _User_Rec_W Is Nothing Then
                    _User_Rec_W = TearOff.User_Rec
                End If
                Return _User_Rec_W
            End Get
        End Property

        Public ReadOnly Property UserDesc_Rec() As WhereParameter
            Get
                If _UserDesc_Rec_W Is Nothing Then
                    _UserDesc_Rec_W = TearOff.UserDesc_Rec
                End If
                Return _UserDesc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Across columns, registration order follows the order of first reads in the calling code,
        ''' not the order in which the properties are declared here.
        ''' </summary>
        Public ReadOnly Property OrigParc_Rec() As WhereParameter
            Get
                If _OrigParc_Rec_W Is Nothing Then
                    _OrigParc_Rec_W = TearOff.OrigParc_Rec
                End If
                Return _OrigParc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Reading DataVenci_Rec after other columns have been read adds only the DataVenci_Rec
        ''' condition. Fields already cached for other columns are left as they are.
        ''' </summary>
        Public ReadOnly Property DataVenci_Rec() As WhereParameter
            Get
                If _DataVenci_Rec_W Is Nothing Then
                    _DataVenci_Rec_W = TearOff.DataVenci_Rec
                End If
                Return _DataVenci_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Two call sites that each read Cliente_Rec get the same parameter object, because the
        ''' second read finds the field already set and skips the tear-off.
        ''' </summary>
        Public ReadOnly Property Cliente_Rec() As WhereParameter
            Get
                If _Cliente_Rec_W Is Nothing Then
                    _Cliente_Rec_W = TearOff.Cliente_Rec
                End If
                Return _Cliente_Rec_W
            End Get
        End Property

        Public ReadOnly Property EParte_Rec() As WhereParameter
            Get
                If _EParte_Rec_W Is Nothing Then
                    _EParte_Rec_W = TearOff.EParte_Rec
                End If
                Return _EParte_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' JurosParc_Rec and VlJurosParc_Rec are distinct columns with distinct fields.
        ''' WhereClauseReset clears both, each by its own line.
        ''' </summary>
        Public ReadOnly Property JurosParc_Rec() As WhereParameter
            Get
                If _JurosParc_Rec_W Is Nothing Then
                    _JurosParc_Rec_W = TearOff.JurosParc_Rec
                End If
                Return _JurosParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property ComoParc_Rec() As WhereParameter
            Get
                If _ComoParc_Rec_W Is Nothing Then
                    _ComoParc_Rec_W = TearOff.ComoParc_Rec
                End If
                Return _ComoParc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' IdxReaj_Rec is built on its first read only. If no caller reads it, no condition on that
        ''' column is ever registered through this clause.
        ''' </summary>
        Public ReadOnly Property IdxReaj_Rec() As WhereParameter
            Get
                If _IdxReaj_Rec_W Is Nothing Then
                    _IdxReaj_Rec_W = TearOff.IdxReaj_Rec
                End If
                Return _IdxReaj_Rec_W
            End Get
        End Property

        Public ReadOnly Property AmortParc_Rec() As WhereParameter
            Get
                If _AmortParc_Rec_W Is Nothing Then
                    _AmortParc_Rec_W = TearOff.AmortParc_Rec
                End If
                Return _AmortParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property BegEndParc_Rec() As WhereParameter
            Get
                If _BegEndParc_Rec_W Is Nothing Then
                    _BegEndParc_Rec_W = TearOff.BegEndParc_Rec
                End If
                Return _BegEndParc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' DtIdxParc_Rec and DtJurParc_Rec are separate columns with separate caches. Filtering on
        ''' both takes one read of each.
        ''' </summary>
        Public ReadOnly Property DtIdxParc_Rec() As WhereParameter
            Get
                If _DtIdxParc_Rec_W Is Nothing Then
                    _DtIdxParc_Rec_W = TearOff.DtIdxParc_Rec
                End If
                Return _DtIdxParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property DtJurParc_Rec() As WhereParameter
            Get
                If _DtJurParc_Rec_W Is Nothing Then
                    _DtJurParc_Rec_W = TearOff.DtJurParc_Rec
                End If
                Return _DtJurParc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Cap_Rec is a column of its own. The many Cap-prefixed columns below each have their own
        ''' field, and sharing a name prefix links nothing between them.
        ''' </summary>
        Public ReadOnly Property Cap_Rec() As WhereParameter
            Get
                If _Cap_Rec_W Is Nothing Then
                    _Cap_Rec_W = TearOff.Cap_Rec
                End If
                Return _Cap_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' TotParc_Rec and TotParcGrupo_rec are different columns. Caching or resetting one has no
        ''' effect on the other.
        ''' </summary>
        Public ReadOnly Property TotParc_Rec() As WhereParameter
            Get
                If _TotParc_Rec_W Is Nothing Then
                    _TotParc_Rec_W = TearOff.TotParc_Rec
                End If
                Return _TotParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property DtParc_Rec() As WhereParameter
            Get
                If _DtParc_Rec_W Is Nothing Then
                    _DtParc_Rec_W = TearOff.DtParc_Rec
                End If
                Return _DtParc_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' ValorResiduo_Rec, like every property here, only chooses the column. It takes no
        ''' argument, so the comparison value comes from the tear-off, as Parameters.Empresa_rec
        ''' does above.
        ''' </summary>
        Public ReadOnly Property ValorResiduo_Rec() As WhereParameter
            Get
                If _ValorResiduo_Rec_W Is Nothing Then
                    _ValorResiduo_Rec_W = TearOff.ValorResiduo_Rec
                End If
                Return _ValorResiduo_Rec_W
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_Rec() As WhereParameter
            Get
                If _GrupoIdx_Rec_W Is Nothing Then
                    _GrupoIdx_Rec_W = TearOff.GrupoIdx_Rec
                End If
                Return _GrupoIdx_Rec_W
            End Get
        End Property

        Public ReadOnly Property GrupoParc_Rec() As WhereParameter
            Get
                If _GrupoParc_Rec_W Is Nothing Then
                    _GrupoParc_Rec_W = TearOff.GrupoParc_Rec
                End If
                Return _GrupoParc_Rec_W
            End Get
        End Property

        Public ReadOnly Property DtCalReaj_Rec() As WhereParameter
            Get
                If _DtCalReaj_Rec_W Is Nothing Then
                    _DtCalReaj_Rec_W = TearOff.DtCalReaj_Rec
                End If
                Return _DtCalReaj_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlrDescAdiant_Rec() As WhereParameter
            Get
                If _VlrDescAdiant_Rec_W Is Nothing Then
                    _VlrDescAdiant_Rec_W = TearOff.VlrDescAdiant_Rec
                End If
                Return _VlrDescAdiant_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' VlCorrecaoAtrConf_Rec and VlCorrecaoAtr_Rec are cached separately. Reading one leaves
        ''' the other's field Nothing until it is read.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoAtrConf_Rec() As WhereParameter
            Get
                If _VlCorrecaoAtrConf_Rec_W Is Nothing Then
                    _VlCorrecaoAtrConf_Rec_W = TearOff.VlCorrecaoAtrConf_Rec
                End If
                Return _VlCorrecaoAtrConf_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoAtr_Rec() As WhereParameter
            Get
                If _VlCorrecaoAtr_Rec_W Is Nothing Then
                    _VlCorrecaoAtr_Rec_W = TearOff.VlCorrecaoAtr_Rec
                End If
                Return _VlCorrecaoAtr_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapCorrecaoAtr_Rec() As WhereParameter
            Get
                If _CapCorrecaoAtr_Rec_W Is Nothing Then
                    _CapCorrecaoAtr_Rec_W = TearOff.CapCorrecaoAtr_Rec
                End If
                Return _CapCorrecaoAtr_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapJuros_Rec() As WhereParameter
            Get
                If _CapJuros_Rec_W Is Nothing Then
                    _CapJuros_Rec_W = TearOff.CapJuros_Rec
                End If
                Return _CapJuros_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' CapCorrecao_Rec and CapCorrecaoAtr_Rec are separate columns, even though one name
        ''' contains the other.
        ''' </summary>
        Public ReadOnly Property CapCorrecao_Rec() As WhereParameter
            Get
                If _CapCorrecao_Rec_W Is Nothing Then
                    _CapCorrecao_Rec_W = TearOff.CapCorrecao_Rec
                End If
                Return _CapCorrecao_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapMulta_Rec() As WhereParameter
            Get
                If _CapMulta_Rec_W Is Nothing Then
                    _CapMulta_Rec_W = TearOff.CapMulta_Rec
                End If
                Return _CapMulta_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapJurosAtr_Rec() As WhereParameter
            Get
                If _CapJurosAtr_Rec_W Is Nothing Then
                    _CapJurosAtr_Rec_W = TearOff.CapJurosAtr_Rec
                End If
                Return _CapJurosAtr_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapAcrescimo_Rec() As WhereParameter
            Get
                If _CapAcrescimo_Rec_W Is Nothing Then
                    _CapAcrescimo_Rec_W = TearOff.CapAcrescimo_Rec
                End If
                Return _CapAcrescimo_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapDesconto_Rec() As WhereParameter
            Get
                If _CapDesconto_Rec_W Is Nothing Then
                    _CapDesconto_Rec_W = TearOff.CapDesconto_Rec
                End If
                Return _CapDesconto_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Anexos_Rec follows the same lazy rule as its neighbours. Its field is set only on the
        ''' first read after construction or a reset.
        ''' </summary>
        Public ReadOnly Property Anexos_Rec() As WhereParameter
            Get
                If _Anexos_Rec_W Is Nothing Then
                    _Anexos_Rec_W = TearOff.Anexos_Rec
                End If
                Return _Anexos_Rec_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoAntec_Rec() As WhereParameter
            Get
                If _CapDescontoAntec_Rec_W Is Nothing Then
                    _CapDescontoAntec_Rec_W = TearOff.CapDescontoAntec_Rec
                End If
                Return _CapDescontoAntec_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmb_Rec() As WhereParameter
            Get
                If _VlJurosParcEmb_Rec_W Is Nothing Then
                    _VlJurosParcEmb_Rec_W = TearOff.VlJurosParcEmb_Rec
                End If
                Return _VlJurosParcEmb_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlJurosParcEmbConf_Rec() As WhereParameter
            Get
                If _VlJurosParcEmbConf_Rec_W Is Nothing Then
                    _VlJurosParcEmbConf_Rec_W = TearOff.VlJurosParcEmbConf_Rec
                End If
                Return _VlJurosParcEmbConf_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmb_Rec() As WhereParameter
            Get
                If _VlCorrecaoEmb_Rec_W Is Nothing Then
                    _VlCorrecaoEmb_Rec_W = TearOff.VlCorrecaoEmb_Rec
                End If
                Return _VlCorrecaoEmb_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlCorrecaoEmbConf_Rec() As WhereParameter
            Get
                If _VlCorrecaoEmbConf_Rec_W Is Nothing Then
                    _VlCorrecaoEmbConf_Rec_W = TearOff.VlCorrecaoEmbConf_Rec
                End If
                Return _VlCorrecaoEmbConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' CapTaxaBol_Rec, VlTaxaBol_Rec and VlTaxaBolConf_Rec are three separate columns with
        ''' three fields. Filtering on all three registers three conditions.
        ''' </summary>
        Public ReadOnly Property CapTaxaBol_Rec() As WhereParameter
            Get
                If _CapTaxaBol_Rec_W Is Nothing Then
                    _CapTaxaBol_Rec_W = TearOff.CapTaxaBol_Rec
                End If
                Return _CapTaxaBol_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlTaxaBol_Rec() As WhereParameter
            Get
                If _VlTaxaBol_Rec_W Is Nothing Then
                    _VlTaxaBol_Rec_W = TearOff.VlTaxaBol_Rec
                End If
                Return _VlTaxaBol_Rec_W
            End Get
        End Property

        Public ReadOnly Property VlTaxaBolConf_Rec() As WhereParameter
            Get
                If _VlTaxaBolConf_Rec_W Is Nothing Then
                    _VlTaxaBolConf_Rec_W = TearOff.VlTaxaBolConf_Rec
                End If
                Return _VlTaxaBolConf_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' An unread column property costs nothing and leaves the query unchanged. Only the columns
        ''' actually read add conditions.
        ''' </summary>
        Public ReadOnly Property NumCtp_Rec() As WhereParameter
            Get
                If _NumCtp_Rec_W Is Nothing Then
                    _NumCtp_Rec_W = TearOff.NumCtp_Rec
                End If
                Return _NumCtp_Rec_W
            End Get
        End Property


        Public ReadOnly Property OrigemCusta_Rec() As WhereParameter
            Get
                If _OrigemCusta_Rec_W Is Nothing Then
                    _OrigemCusta_Rec_W = TearOff.OrigemCusta_Rec
                End If
                Return _OrigemCusta_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Visual Basic matches identifiers without regard to case. So the lowercase _rec endings
        ''' from here on and the _Rec endings elsewhere do not create different members, and
        ''' spellings such as _CobrarMulta_Rec_W and _CobrarMulta_rec_W name the same field.
        ''' </summary>
        Public ReadOnly Property CobrarMulta_rec() As WhereParameter
            Get
                If _CobrarMulta_rec_W Is Nothing Then
                    _CobrarMulta_rec_W = TearOff.CobrarMulta_rec
                End If
                Return _CobrarMulta_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_rec() As WhereParameter
            Get
                If _CobrarJurosAtr_rec_W Is Nothing Then
                    _CobrarJurosAtr_rec_W = TearOff.CobrarJurosAtr_rec
                End If
                Return _CobrarJurosAtr_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarTxAdm_rec() As WhereParameter
            Get
                If _CobrarTxAdm_rec_W Is Nothing Then
                    _CobrarTxAdm_rec_W = TearOff.CobrarTxAdm_rec
                End If
                Return _CobrarTxAdm_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_rec() As WhereParameter
            Get
                If _CobrarImposto_rec_W Is Nothing Then
                    _CobrarImposto_rec_W = TearOff.CobrarImposto_rec
                End If
                Return _CobrarImposto_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarCorrecao_rec() As WhereParameter
            Get
                If _CobrarCorrecao_rec_W Is Nothing Then
                    _CobrarCorrecao_rec_W = TearOff.CobrarCorrecao_rec
                End If
                Return _CobrarCorrecao_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_rec() As WhereParameter
            Get
                If _CobrarCPMF_rec_W Is Nothing Then
                    _CobrarCPMF_rec_W = TearOff.CobrarCPMF_rec
                End If
                Return _CobrarCPMF_rec_W
            End Get
        End Property

        Public ReadOnly Property RepassarLocador_rec() As WhereParameter
            Get
                If _RepassarLocador_rec_W Is Nothing Then
                    _RepassarLocador_rec_W = TearOff.RepassarLocador_rec
                End If
                Return _RepassarLocador_rec_W
            End Get
        End Property

        ''' <summary>
        ''' ValDescontoCusta_rec and ValDescontoCustaConf_rec are separate columns. Each has its own
        ''' field and its own line in WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_rec() As WhereParameter
            Get
                If _ValDescontoCusta_rec_W Is Nothing Then
                    _ValDescontoCusta_rec_W = TearOff.ValDescontoCusta_rec
                End If
                Return _ValDescontoCusta_rec_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoCustaConf_rec() As WhereParameter
            Get
                If _ValDescontoCustaConf_rec_W Is Nothing Then
                    _ValDescontoCustaConf_rec_W = TearOff.ValDescontoCustaConf_rec
                End If
                Return _ValDescontoCustaConf_rec_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCusta_rec() As WhereParameter
            Get
                If _CapDescontoCusta_rec_W Is Nothing Then
                    _CapDescontoCusta_rec_W = TearOff.CapDescontoCusta_rec
                End If
                Return _CapDescontoCusta_rec_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoImposto_rec() As WhereParameter
            Get
                If _ValDescontoImposto_rec_W Is Nothing Then
                    _ValDescontoImposto_rec_W = TearOff.ValDescontoImposto_rec
                End If
                Return _ValDescontoImposto_rec_W
            End Get
        End Property

        Public ReadOnly Property ValDescontoImpostoConf_rec() As WhereParameter
            Get
                If _ValDescontoImpostoConf_rec_W Is Nothing Then
                    _ValDescontoImpostoConf_rec_W = TearOff.ValDescontoImpostoConf_rec
                End If
                Return _ValDescontoImpostoConf_rec_W
            End Get
        End Property

        Public ReadOnly Property TotParcGrupo_rec() As WhereParameter
            Get
                If _TotParcGrupo_rec_W Is Nothing Then
                    _TotParcGrupo_rec_W = TearOff.TotParcGrupo_rec
                End If
                Return _TotParcGrupo_rec_W
            End Get
        End Property

        ''' <summary>
        ''' The first read of DataCad_Rec after a reset registers a fresh condition, even if
        ''' DataCad_Rec was read before that reset.
        ''' </summary>
        Public ReadOnly Property DataCad_Rec() As WhereParameter
            Get
                If _DataCad_Rec_W Is Nothing Then
                    _DataCad_Rec_W = TearOff.DataCad_Rec
                End If
                Return _DataCad_Rec_W
            End Get
        End Property


        Public ReadOnly Property DtJurosComJuros_Rec() As WhereParameter
            Get
                If _DtJurosComJuros_Rec_W Is Nothing Then
                    _DtJurosComJuros_Rec_W = TearOff.DtJurosComJuros_Rec
                End If
                Return _DtJurosComJuros_Rec_W
            End Get
        End Property

        ''' <summary>
        ''' Obs_rec is cached like the other columns. The property returns one object per clause
        ''' until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Obs_rec() As WhereParameter
            Get
                If _Obs_rec_W Is Nothing Then
                    _Obs_rec_W = TearOff.Obs_rec
                End If
                Return _Obs_rec_W
            End Get
        End Property

        Public ReadOnly Property DataIniPeriodoAluguel_rec() As WhereParameter
            Get
                If _DataIniPeriodoAluguel_rec_W Is Nothing Then
                    _DataIniPeriodoAluguel_rec_W = TearOff.DataIniPeriodoAluguel_rec
                End If
                Return _DataIniPeriodoAluguel_rec_W
            End Get
        End Property

        Public ReadOnly Property CapRepasse_Rec() As WhereParameter
            Get
                If _CapRepasse_Rec_W Is Nothing Then
                    _CapRepasse_Rec_W = TearOff.CapRepasse_Rec
                End If
                Return _CapRepasse_Rec_W
            End Get
        End Property

        Public ReadOnly Property NumeroBanco_rec() As WhereParameter
            Get
                If _NumeroBanco_rec_W Is Nothing Then
                    _NumeroBanco_rec_W = TearOff.NumeroBanco_rec
                End If
                Return _NumeroBanco_rec_W
            End Get
        End Property

        Public ReadOnly Property ContaBanco_rec() As WhereParameter
            Get
                If _ContaBanco_rec_W Is Nothing Then
                    _ContaBanco_rec_W = TearOff.ContaBanco_rec
                End If
                Return _ContaBanco_rec_W
            End Get
        End Property

        Public ReadOnly Property NumPcb_rec() As WhereParameter
            Get
                If _NumPcb_rec_W Is Nothing Then
                    _NumPcb_rec_W = TearOff.NumPcb_rec
                End If
                Return _NumPcb_rec_W
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_rec() As WhereParameter
            Get
                If _DataSegJuros_rec_W Is Nothing Then
                    _DataSegJuros_rec_W = TearOff.DataSegJuros_rec
                End If
                Return _DataSegJuros_rec_W
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_rec() As WhereParameter
            Get
                If _PorcSegJuros_rec_W Is Nothing Then
                    _PorcSegJuros_rec_W = TearOff.PorcSegJuros_rec
                End If
                Return _PorcSegJuros_rec_W
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_rec and CarenciaAtrasoCorrecao_rec are distinct columns, so a filter on
        ''' one does not register the other.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_rec() As WhereParameter
            Get
                If _CarenciaAtraso_rec_W Is Nothing Then
                    _CarenciaAtraso_rec_W = TearOff.CarenciaAtraso_rec
                End If
                Return _CarenciaAtraso_rec_W
            End Get
        End Property
        Public ReadOnly Property CarenciaAtrasoCorrecao_rec() As WhereParameter
            Get
                If _CarenciaAtrasoCorrecao_rec_W Is Nothing Then
                    _CarenciaAtrasoCorrecao_rec_W = TearOff.CarenciaAtrasoCorrecao_rec
                End If
                Return _CarenciaAtrasoCorrecao_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_rec() As WhereParameter
            Get
                If _CobrarJurosProRata_rec_W Is Nothing Then
                    _CobrarJurosProRata_rec_W = TearOff.CobrarJurosProRata_rec
                End If
                Return _CobrarJurosProRata_rec_W
            End Get
        End Property

        Public ReadOnly Property TipoSeguro_rec() As WhereParameter
            Get
                If _TipoSeguro_rec_W Is Nothing Then
                    _TipoSeguro_rec_W = TearOff.TipoSeguro_rec
                End If
                Return _TipoSeguro_rec_W
            End Get
        End Property

        ''' <summary>
        ''' ValorPrincipalPrice_rec and ValorJurosPrice_rec each register their own condition on
        ''' first read. Reading both yields two conditions.
        ''' </summary>
        Public ReadOnly Property ValorPrincipalPrice_rec() As WhereParameter
            Get
                If _ValorPrincipalPrice_rec_W Is Nothing Then
                    _ValorPrincipalPrice_rec_W = TearOff.ValorPrincipalPrice_rec
                End If
                Return _ValorPrincipalPrice_rec_W
            End Get
        End Property

        Public ReadOnly Property ValorJurosPrice_rec() As WhereParameter
            Get
                If _ValorJurosPrice_rec_W Is Nothing Then
                    _ValorJurosPrice_rec_W = TearOff.ValorJurosPrice_rec
                End If
                Return _ValorJurosPrice_rec_W
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_rec() As WhereParameter
            Get
                If _CobrarJurosProRataPrimeiroMes_rec_W Is Nothing Then
                    _CobrarJurosProRataPrimeiroMes_rec_W = TearOff.CobrarJurosProRataPrimeiroMes_rec
                End If
                Return _CobrarJurosProRataPrimeiroMes_rec_W
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_rec() As WhereParameter
            Get
                If _CapDescontoCondicional_rec_W Is Nothing Then
                    _CapDescontoCondicional_rec_W = TearOff.CapDescontoCondicional_rec
                End If
                Return _CapDescontoCondicional_rec_W
            End Get
        End Property
        ''' <summary>
        ''' CapDescontoCondicional_rec, ValDescontoCondicional_rec and
        ''' ValDescontoCondicionalConf_rec are three independent cached columns.
        ''' </summary>
        Public ReadOnly Property ValDescontoCondicional_rec() As WhereParameter
            Get
                If _ValDescontoCondicional_rec_W Is Nothing Then
                    _ValDescontoCondicional_rec_W = TearOff.ValDescontoCondicional_rec
                End If
                Return _ValDescontoCondicional_rec_W
            End Get
        End Property
        Public ReadOnly Property ValDescontoCondicionalConf_rec() As WhereParameter
            Get
                If _ValDescontoCondicionalConf_rec_W Is Nothing Then
                    _ValDescontoCondicionalConf_rec_W = TearOff.ValDescontoCondicionalConf_rec
                End If
                Return _ValDescontoCondicionalConf_rec_W
            End Get
        End Property

        ''' <summary>
        ''' NumMdrPreferencial_rec is the last property here, and its field is the last one cleared
        ''' in WhereClauseReset. A new column added after it needs both a property of this shape and
        ''' a matching reset line.
        ''' </summary>
        Public ReadOnly Property NumMdrPreferencial_rec() As WhereParameter
            Get
                If _NumMdrPreferencial_rec_W Is Nothing Then
                    _NumMdrPreferencial_rec_W = TearOff.NumMdrPreferencial_rec
                End If
                Return _NumMdrPreferencial_rec_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every column filter at once. Both sides are reset: the cached parameter
        ''' objects here, and the where parameters held by the entity's query. After this, the
        ''' next read of any column property goes back to the tear-off and registers a fresh
        ''' condition. References obtained before the reset are no longer what the properties
        ''' return.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each cached field goes back to Nothing, the "not built yet" state the property
            ' getters test. A backing field added for a new column must also be cleared here.
            ' Otherwise its property keeps handing out the old parameter after a reset while
            ' the other columns start over.
            _Empresa_rec_W = Nothing
            ' Setting a field that is already Nothing has no effect. So a reset on a clause where
            ' only a few columns were read, or none at all, still leaves every listed field
            ' Nothing.
            _NumVend_Rec_W = Nothing
            _Obra_Rec_W = Nothing
            _NumParc_Rec_W = Nothing
            ' Fields such as _ParcType_Rec_W and _Tipo_Rec_W are cleared in exactly the same way
            ' as the fields behind the properties above.
            _ParcType_Rec_W = Nothing
            _Tipo_Rec_W = Nothing
            _NumParcGer_Rec_W = Nothing
            _NumReceb_Rec_W = Nothing
            _Data_Rec_W = Nothing
            _PorcentVl_Rec_W = Nothing
            _Valor_Rec_W = Nothing
            _ValorConf_Rec_W = Nothing
            _VlCorrecao_Rec_W = Nothing
            _VlCorrecaoConf_Rec_W = Nothing
            _VlMulta_Rec_W = Nothing
            _VlMultaConf_Rec_W = Nothing
            _VlJurosParc_Rec_W = Nothing
            _VlJurosParcConf_Rec_W = Nothing
            _VlJuros_Rec_W = Nothing
            _VlJurosConf_Rec_W = Nothing
            _VlDesconto_Rec_W = Nothing
            ' These are the fields tested by the first cached properties. After this line, their
            ' next reads go back to the tear-off and register a new condition.
            _VlDescontoConf_Rec_W = Nothing
            _VlAcresConf_Rec_W = Nothing
            _VlAcres_Rec_W = Nothing
            _Status_Rec_W = Nothing
            _User_Rec_W = Nothing
            _UserDesc_Rec_W = Nothing
            _OrigParc_Rec_W = Nothing
            _DataVenci_Rec_W = Nothing
            _Cliente_Rec_W = Nothing
            _EParte_Rec_W = Nothing
            _JurosParc_Rec_W = Nothing
            _ComoParc_Rec_W = Nothing
            _IdxReaj_Rec_W = Nothing
            _AmortParc_Rec_W = Nothing
            _BegEndParc_Rec_W = Nothing
            _DtIdxParc_Rec_W = Nothing
            _DtJurParc_Rec_W = Nothing
            _Cap_Rec_W = Nothing
            _TotParc_Rec_W = Nothing
            _DtParc_Rec_W = Nothing
            _ValorResiduo_Rec_W = Nothing
            _GrupoIdx_Rec_W = Nothing
            _GrupoParc_Rec_W = Nothing
            _DtCalReaj_Rec_W = Nothing
            _VlrDescAdiant_Rec_W = Nothing
            _VlCorrecaoAtrConf_Rec_W = Nothing
            _VlCorrecaoAtr_Rec_W = Nothing
            _CapCorrecaoAtr_Rec_W = Nothing
            _CapJuros_Rec_W = Nothing
            _CapCorrecao_Rec_W = Nothing
            _CapMulta_Rec_W = Nothing
            _CapJurosAtr_Rec_W = Nothing
            _CapAcrescimo_Rec_W = Nothing
            _CapDesconto_Rec_W = Nothing
            _Anexos_Rec_W = Nothing
            _CapDescontoAntec_Rec_W = Nothing
            _VlJurosParcEmb_Rec_W = Nothing
            _VlJurosParcEmbConf_Rec_W = Nothing
            _VlCorrecaoEmb_Rec_W = Nothing
            _VlCorrecaoEmbConf_Rec_W = Nothing
            _CapTaxaBol_Rec_W = Nothing
            _VlTaxaBol_Rec_W = Nothing
            _VlTaxaBolConf_Rec_W = Nothing
            _NumCtp_Rec_W = Nothing
            _OrigemCusta_Rec_W = Nothing
            _CobrarMulta_rec_W = Nothing
            _CobrarJurosAtr_rec_W = Nothing
            _CobrarTxAdm_rec_W = Nothing
            _CobrarImposto_rec_W = Nothing
            _CobrarCorrecao_rec_W = Nothing
            _CobrarCPMF_rec_W = Nothing
            _RepassarLocador_rec_W = Nothing
            _ValDescontoCusta_rec_W = Nothing
            _ValDescontoCustaConf_rec_W = Nothing
            _CapDescontoCusta_rec_W = Nothing
            _ValDescontoImposto_rec_W = Nothing
            _ValDescontoImpostoConf_rec_W = Nothing
            _TotParcGrupo_rec_W = Nothing
            _DataCad_Rec_W = Nothing
            _DtJurosComJuros_Rec_W = Nothing
            _Obs_rec_W = Nothing
            _DataIniPeriodoAluguel_rec_W = Nothing
            _CapRepasse_Rec_W = Nothing
            _NumeroBanco_rec_W = Nothing
            _ContaBanco_rec_W = Nothing
            _NumPcb_rec_W = Nothing
            _DataSegJuros_rec_W = Nothing
            _PorcSegJuros_rec_W = Nothing
            _CarenciaAtraso_rec_W = Nothing
            _CarenciaAtrasoCorrecao_rec_W = Nothing
            _CobrarJurosProRata_rec_W = Nothing
            _TipoSeguro_rec_W = Nothing
            _ValorPrincipalPrice_rec_W = Nothing
            _ValorJurosPrice_rec_W = Nothing
            _CobrarJurosProRataPrimeiroMes_rec_W = Nothing
            _CapDescontoCondicional_rec_W = Nothing
            _ValDescontoCondicional_rec_W = Nothing
            _ValDescontoCondicionalConf_rec_W = Nothing
            ' This is the last field cleared. Nothing reads a property between these assignments
            ' and the flush, so the order of the two steps does not change the end state.
            _NumMdrPreferencial_rec_W = Nothing
            ' The query-side counterpart of clearing the fields above. The cache and the query
            ' are meant to be reset together. Clearing only the cache would let the next read
            ' add a second condition for a column beside the one already registered. Flushing
            ' only the query would leave the properties returning parameters that were
            ' registered before the flush.
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

End Class
