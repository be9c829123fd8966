' Builds per-column query filters and aggregate selectors for the _ReceberRecebidaParcelas entity.
' Each where-side tear-off getter creates an equality WhereParameter from a column-name literal
' and the matching Parameters entry. It registers that parameter on the owning entity's Query
' under its QuerySource and then returns it. Nothing is cached on that side, so every read builds
' and registers a fresh object. AggregateClause works the other way: it builds its
' TearOffAggregateParameter once, on first use. Each column property asks that tear-off once and
' from then on returns the stored AggregateParameter.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ReceberRecebidaParcelas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' A read of this getter builds a new equality parameter for PorcSegJuros_prc and
            ''' registers it before returning, so no instance is shared between reads.
            ''' </summary>
            Public ReadOnly Property PorcSegJuros_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The column name is a string literal and the definition comes from
                    ' Parameters.PorcSegJuros_prc. The two are paired by hand, so renaming one
                    ' without the other leaves them out of step.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' Registration happens before the return, so even a caller that ignores the
                    ' result has already added this condition to the entity's Query. The path
                    ' Me._clause._entity needs the tear-off to belong to a clause whose entity is
                    ' set; otherwise this line throws NullReferenceException.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Returned so the caller can work on the same object that was just handed to
                    ' AddWhereParemeter.
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Example: reading DataSegJuros_prc twice while building one query runs the getter
            ''' twice. That creates and registers two separate Equal parameters on this column, so
            ''' keep the first reference in a local when only one condition is meant.
            ''' </summary>
            Public ReadOnly Property DataSegJuros_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The operand is fixed at Operand.Equal here, so this getter can only compare
            ''' CarenciaAtraso_prc for equality; any other comparison must be arranged outside it.
            ''' </summary>
            Public ReadOnly Property CarenciaAtraso_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Same build, register and return steps as the other tear-off getters, here for
            ''' CarenciaAtrasoCorrecao_prc. The literal and the Parameters member must both name
            ''' this column.
            ''' </summary>
            Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Because the getter adds to the query as a side effect, merely reading
            ''' CobrarJurosProRata_prc, even just to inspect it, registers a condition.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRata_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' CobrarJurosProRataPrimeiroMes_prc has no cache field on this side, so every read
            ''' goes to the entity's Query again and leaves another registered parameter.
            ''' </summary>
            Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' QuerySource is read at the moment of the call, so the StatusVenda_ven parameter is
            ''' filed under whatever source the entity holds at that time.
            ''' </summary>
            Public ReadOnly Property StatusVenda_ven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("StatusVenda_ven", Parameters.StatusVenda_ven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Two reads of JurosAnual_ven yield two distinct objects, and comparing them with Is
            ''' gives False, because each read calls New.
            ''' </summary>
            Public ReadOnly Property JurosAnual_ven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("JurosAnual_ven", Parameters.JurosAnual_ven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The getter does not look for an earlier PeriodoMesJuros_ven condition before
            ''' registering. Whether duplicates are merged is left to AddWhereParemeter.
            ''' </summary>
            Public ReadOnly Property PeriodoMesJuros_ven() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("PeriodoMesJuros_ven", Parameters.PeriodoMesJuros_ven, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' A typo in this column literal would not be caught at compile time, unlike a typo in
            ''' the Parameters member beside it.
            ''' </summary>
            Public ReadOnly Property ParcelaReceberExcluidaVendaCancelada_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("ParcelaReceberExcluidaVendaCancelada_prc", Parameters.ParcelaReceberExcluidaVendaCancelada_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Unlike most columns in this block, VlrDistDescAntecipAVP has no _prc or _ven suffix,
            ''' and it is used exactly as written in both the literal and the Parameters member.
            ''' </summary>
            Public ReadOnly Property VlrDistDescAntecipAVP() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("VlrDistDescAntecipAVP", Parameters.VlrDistDescAntecipAVP, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataProrrogacao_Prc is a date column, but equality is still the only comparison
            ''' built, so a match needs the stored value and the value the caller sets to be equal.
            ''' </summary>
            Public ReadOnly Property DataProrrogacao_Prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataProrrogacao_Prc", Parameters.DataProrrogacao_Prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The value to compare NumCtp_Prc against is not set in this getter. It stays whatever
            ''' the new WhereParameter starts with until the caller sets it on the returned object.
            ''' </summary>
            Public ReadOnly Property NumCtp_Prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("NumCtp_Prc", Parameters.NumCtp_Prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' DataCad_Prc and DataCadastro_prc further down are separate getters with separate
            ''' literals and Parameters entries, so filtering on one does not filter on the other.
            ''' </summary>
            Public ReadOnly Property DataCad_Prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataCad_Prc", Parameters.DataCad_Prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' Example: a query filtering on DataIniPeriodoAluguel_Prc and on DataCad_Prc reads
            ''' each getter once. That leaves two registered Equal parameters on the same entity
            ''' Query.
            ''' </summary>
            Public ReadOnly Property DataIniPeriodoAluguel_Prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataIniPeriodoAluguel_Prc", Parameters.DataIniPeriodoAluguel_Prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The returned FechouVenda_prc parameter is not stored in the tear-off, so the only
            ''' handle on it is the one the caller keeps.
            ''' </summary>
            Public ReadOnly Property FechouVenda_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("FechouVenda_prc", Parameters.FechouVenda_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' This literal uses lowercase _prc while DataCad_Prc uses _Prc. Both are passed to
            ''' WhereParameter exactly as written.
            ''' </summary>
            Public ReadOnly Property DataCadastro_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataCadastro_prc", Parameters.DataCadastro_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            ''' <summary>
            ''' The last where getter follows the same pattern. It reaches the shared entity through
            ''' Me._clause._entity on every read rather than holding it in a field of the tear-off.
            ''' </summary>
            Public ReadOnly Property DataVisao_prc() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter("DataVisao_prc", Parameters.DataVisao_prc, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class
#End Region	
    End Class

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)>
    Partial Public Class AggregateClause
    
        ''' <summary>
        ''' Stores the entity only. The tear-off and the column parameters are created later, on the
        ''' first read of their properties.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Built on first read and given Me so that the tear-off can reach this clause. Later reads
        ''' return the same instance held in _tearOff.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "Num_rrc"
        ''' <summary>
        ''' On the first read _Num_rrc_W is Nothing, so TearOff (built now if needed) supplies
        ''' Num_rrc and the result is stored. Later reads skip the branch and return that same
        ''' object, so settings placed on it carry over.
        ''' </summary>
        Public ReadOnly Property Num_rrc() As AggregateParameter
            Get
                ' If TearOff.Num_rrc itself returns Nothing, the field stays Nothing and the
                ' tear-off is asked again on the next read.
                If _Num_rrc_W Is Nothing Then
                    _Num_rrc_W = TearOff.Num_rrc
                End If
                Return _Num_rrc_W
            End Get
        End Property
        #End Region	

        #Region "Empresa_prc"
        ''' <summary>
        ''' Unlike the where getters, reading Empresa_prc twice yields a single AggregateParameter,
        ''' and the two results compare equal with Is.
        ''' </summary>
        Public ReadOnly Property Empresa_prc() As AggregateParameter
            Get
                If _Empresa_prc_W Is Nothing Then
                    _Empresa_prc_W = TearOff.Empresa_prc
                End If
                Return _Empresa_prc_W
            End Get
        End Property
        #End Region	

        #Region "Obra_Prc"
        ''' <summary>
        ''' Reading Obra_Prc also forces TearOff into existence, so whichever aggregate column is
        ''' touched first pays for building the tear-off.
        ''' </summary>
        Public ReadOnly Property Obra_Prc() As AggregateParameter
            Get
                If _Obra_Prc_W Is Nothing Then
                    _Obra_Prc_W = TearOff.Obra_Prc
                End If
                Return _Obra_Prc_W
            End Get
        End Property
        #End Region	

        #Region "NumVend_prc"
        ''' <summary>
        ''' Cached in _NumVend_prc_W. The tear-off member is consulted only while that field is
        ''' Nothing.
        ''' </summary>
        Public ReadOnly Property NumVend_prc() As AggregateParameter
            Get
                If _NumVend_prc_W Is Nothing Then
                    _NumVend_prc_W = TearOff.NumVend_prc
                End If
                Return _NumVend_prc_W
            End Get
        End Property
        #End Region	

        #Region "ValorCorrecao_prcVenda"
        ''' <summary>
        ''' Each column has its own cache field. Touching ValorCorrecao_prcVenda leaves fields such
        ''' as _ValorCorrecaoAtr_prcVenda_W still Nothing.
        ''' </summary>
        Public ReadOnly Property ValorCorrecao_prcVenda() As AggregateParameter
            Get
                If _ValorCorrecao_prcVenda_W Is Nothing Then
                    _ValorCorrecao_prcVenda_W = TearOff.ValorCorrecao_prcVenda
                End If
                Return _ValorCorrecao_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorCorrecaoAtr_prcVenda"
        ''' <summary>
        ''' Reads only its own field and TearOff, so no order of reads among the aggregate
        ''' properties is required.
        ''' </summary>
        Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As AggregateParameter
            Get
                If _ValorCorrecaoAtr_prcVenda_W Is Nothing Then
                    _ValorCorrecaoAtr_prcVenda_W = TearOff.ValorCorrecaoAtr_prcVenda
                End If
                Return _ValorCorrecaoAtr_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorJurosParc_prcVenda"
        ''' <summary>
        ''' Example: reading ValorJurosParc_prcVenda and then ValorJuros_prcVenda makes two tear-off
        ''' calls and stores two objects. A third read of either makes no further tear-off call.
        ''' </summary>
        Public ReadOnly Property ValorJurosParc_prcVenda() As AggregateParameter
            Get
                If _ValorJurosParc_prcVenda_W Is Nothing Then
                    _ValorJurosParc_prcVenda_W = TearOff.ValorJurosParc_prcVenda
                End If
                Return _ValorJurosParc_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorMulta_prcVenda"
        ''' <summary>
        ''' The cache lives on this AggregateClause instance. Another clause built for the same
        ''' entity starts with its fields at Nothing and asks its own tear-off.
        ''' </summary>
        Public ReadOnly Property ValorMulta_prcVenda() As AggregateParameter
            Get
                If _ValorMulta_prcVenda_W Is Nothing Then
                    _ValorMulta_prcVenda_W = TearOff.ValorMulta_prcVenda
                End If
                Return _ValorMulta_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorJuros_prcVenda"
        ''' <summary>
        ''' The getter never clears _ValorJuros_prcVenda_W, so once it is filled, the same object is
        ''' returned for the life of this clause.
        ''' </summary>
        Public ReadOnly Property ValorJuros_prcVenda() As AggregateParameter
            Get
                If _ValorJuros_prcVenda_W Is Nothing Then
                    _ValorJuros_prcVenda_W = TearOff.ValorJuros_prcVenda
                End If
                Return _ValorJuros_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorAcres_prcVenda"
        ''' <summary>
        ''' ValorAcres_prcVenda is fetched from TearOff under the same name and stored in the field
        ''' carrying the _W suffix.
        ''' </summary>
        Public ReadOnly Property ValorAcres_prcVenda() As AggregateParameter
            Get
                If _ValorAcres_prcVenda_W Is Nothing Then
                    _ValorAcres_prcVenda_W = TearOff.ValorAcres_prcVenda
                End If
                Return _ValorAcres_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorDesconto_prcVenda"
        ''' <summary>
        ''' The cache test is Is Nothing, so only a missing object triggers the tear-off call. A
        ''' stored object is returned as is, whatever state the caller left it in.
        ''' </summary>
        Public ReadOnly Property ValorDesconto_prcVenda() As AggregateParameter
            Get
                If _ValorDesconto_prcVenda_W Is Nothing Then
                    _ValorDesconto_prcVenda_W = TearOff.ValorDesconto_prcVenda
                End If
                Return _ValorDesconto_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "VlrDescAdiant_prcVenda"
        ''' <summary>
        ''' VlrDescAdiant_prcVenda follows the same lazy pattern. A change made to the returned
        ''' object is seen by every later reader of this property on this clause.
        ''' </summary>
        Public ReadOnly Property VlrDescAdiant_prcVenda() As AggregateParameter
            Get
                If _VlrDescAdiant_prcVenda_W Is Nothing Then
                    _VlrDescAdiant_prcVenda_W = TearOff.VlrDescAdiant_prcVenda
                End If
                Return _VlrDescAdiant_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValDescontoCusta_prc"
        ''' <summary>
        ''' ValDescontoCusta_prc is cached independently of ValDescontoImposto_prc below, even
        ''' though both names describe discounts.
        ''' </summary>
        Public ReadOnly Property ValDescontoCusta_prc() As AggregateParameter
            Get
                If _ValDescontoCusta_prc_W Is Nothing Then
                    _ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
                End If
                Return _ValDescontoCusta_prc_W
            End Get
        End Property
        #End Region	

        #Region "ValDescontoImposto_prc"
        ''' <summary>
        ''' The first read of ValDescontoImposto_prc fills _ValDescontoImposto_prc_W, and later
        ''' reads return that object without touching TearOff.
        ''' </summary>
        Public ReadOnly Property ValDescontoImposto_prc() As AggregateParameter
            Get
                If _ValDescontoImposto_prc_W Is Nothing Then
                    _ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
                End If
                Return _ValDescontoImposto_prc_W
            End Get
        End Property
        #End Region	

        #Region "VlCorrecaoEmb_prcVenda"
        ''' <summary>
        ''' VlCorrecaoEmb_prcVenda: fetch from the tear-off once, keep in the field, return the kept
        ''' object.
        ''' </summary>
        Public ReadOnly Property VlCorrecaoEmb_prcVenda() As AggregateParameter
            Get
                If _VlCorrecaoEmb_prcVenda_W Is Nothing Then
                    _VlCorrecaoEmb_prcVenda_W = TearOff.VlCorrecaoEmb_prcVenda
                End If
                Return _VlCorrecaoEmb_prcVenda_W
            End Get
        End Property
        #End Region	

        #Region "ValorResiduo_Prc"
        ''' <summary>
        ''' ValorResiduo_Prc shares no state with the other properties apart from TearOff itself.
        ''' </summary>
        Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter
            Get
                If _ValorResiduo_Prc_W Is Nothing Then
                    _ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
                End If
                Return _ValorResiduo_Prc_W
            End Get
        End Property
        #End Region	

        #Region "Valor_PrcVenda"
        ''' <summary>
        ''' Valor_PrcVenda is cached in _Valor_PrcVenda_W. Reading it before or after any other
        ''' column makes no difference to the object it returns.
        ''' </summary>
        Public ReadOnly Property Valor_PrcVenda() As AggregateParameter
            Get
                If _Valor_PrcVenda_W Is Nothing Then
                    _Valor_PrcVenda_W = TearOff.Valor_PrcVenda
                End If
                Return _Valor_PrcVenda_W
            End Get
        End Property
        #End Region	

        #Region "Tipo_Prc"
        ''' <summary>
        ''' Tipo_Prc takes the same path: a Nothing field leads to one tear-off call, and after that
        ''' the stored object is always returned.
        ''' </summary>
        Public ReadOnly Property Tipo_Prc() As AggregateParameter
            Get
                If _Tipo_Prc_W Is Nothing Then
                    _Tipo_Prc_W = TearOff.Tipo_Prc
                End If
                Return _Tipo_Prc_W
            End Get
        End Property
        #End Region	

        #Region "NumParc_prc"
        ''' <summary>
        ''' NumParc_prc and NumParcGer_prc below are separate columns with separate caches, so
        ''' reading one does not fill the other.
        ''' </summary>
        Public ReadOnly Property NumParc_prc() As AggregateParameter
            Get
                If _NumParc_prc_W Is Nothing Then
                    _NumParc_prc_W = TearOff.NumParc_prc
                End If
                Return _NumParc_prc_W
            End Get
        End Property
        #End Region	

        #Region "NumParcGer_prc"
        ''' <summary>
        ''' The first read of NumParcGer_prc stores the tear-off's result in _NumParcGer_prc_W for
        ''' reuse.
        ''' </summary>
        Public ReadOnly Property NumParcGer_prc() As AggregateParameter
            Get
                If _NumParcGer_prc_W Is Nothing Then
                    _NumParcGer_prc_W = TearOff.NumParcGer_prc
                End If
                Return _NumParcGer_prc_W
            End Get
        End Property
        #End Region	

        #Region "IdxReaj_Prc"
        ''' <summary>
        ''' IdxReaj_Prc is cached like the others. Its tear-off member is called at most once while
        ''' a non-Nothing result comes back.
        ''' </summary>
        Public ReadOnly Property IdxReaj_Prc() As AggregateParameter
            Get
                If _IdxReaj_Prc_W Is Nothing Then
                    _IdxReaj_Prc_W = TearOff.IdxReaj_Prc
                End If
                Return _IdxReaj_Prc_W
            End Get
        End Property
        #End Region	

        #Region "Multa_ven"
        ''' <summary>
        ''' Multa_ven and MultaFracionada_ven are separate properties, each with its own cache
        ''' field.
        ''' </summary>
        Public ReadOnly Property Multa_ven() As AggregateParameter
            Get
                If _Multa_ven_W Is Nothing Then
                    _Multa_ven_W = TearOff.Multa_ven
                End If
                Return _Multa_ven_W
            End Get
        End Property
        #End Region	

        #Region "MultaFracionada_ven"
        ''' <summary>
        ''' On its first read, MultaFracionada_ven builds TearOff if that has not happened yet, then
        ''' caches the column parameter.
        ''' </summary>
        Public ReadOnly Property MultaFracionada_ven() As AggregateParameter
            Get
                If _MultaFracionada_ven_W Is Nothing Then
                    _MultaFracionada_ven_W = TearOff.MultaFracionada_ven
                End If
                Return _MultaFracionada_ven_W
            End Get
        End Property
        #End Region	

        #Region "Juros_ven"
        ''' <summary>
        ''' Juros_ven reads _Juros_ven_W, fills it from TearOff when it is Nothing, and returns it.
        ''' </summary>
        Public ReadOnly Property Juros_ven() As AggregateParameter
            Get
                If _Juros_ven_W Is Nothing Then
                    _Juros_ven_W = TearOff.Juros_ven
                End If
                Return _Juros_ven_W
            End Get
        End Property
        #End Region	

        #Region "ComoParc_Prc"
        ''' <summary>
        ''' ComoParc_Prc follows the same lazy fetch, and repeat reads return an identical object.
        ''' </summary>
        Public ReadOnly Property ComoParc_Prc() As AggregateParameter
            Get
                If _ComoParc_Prc_W Is Nothing Then
                    _ComoParc_Prc_W = TearOff.ComoParc_Prc
                End If
                Return _ComoParc_Prc_W
            End Get
        End Property
        #End Region	

        #Region "TotParc_Prc"
        ''' <summary>
        ''' TotParc_Prc is fetched once from the tear-off and then served from _TotParc_Prc_W.
        ''' </summary>
        Public ReadOnly Property TotParc_Prc() As AggregateParameter
            Get
                If _TotParc_Prc_W Is Nothing Then
                    _TotParc_Prc_W = TearOff.TotParc_Prc
                End If
                Return _TotParc_Prc_W
            End Get
        End Property
        #End Region	

        #Region "ValorTaxaBol_Prc"
        ''' <summary>
        ''' ValorTaxaBol_Prc is the last aggregate property in this part; it uses the same
        ''' cache-on-first-read steps.
        ''' </summary>
        Public ReadOnly Property ValorTaxaBol_Prc() As AggregateParameter
            Get
                If _ValorTaxaBol_Prc_W Is Nothing Then
                    _ValorTaxaBol_Prc_W = TearOff.ValorTaxaBol_Prc
                End If
                Return _ValorTaxaBol_Prc_W
            End Get
        End Property
        #End Region	

        ''' <summary>
        ''' Lazy caches for the aggregate properties. A field such as _Num_rrc_W stays Nothing until
        ''' its property is first read, then holds the object returned on every later read.
        ''' </summary>
        Private _Num_rrc_W As AggregateParameter = Nothing
        Private _Empresa_prc_W As AggregateParameter = Nothing
        Private _Obra_Prc_W As AggregateParameter = Nothing
        Private _NumVend_prc_W As AggregateParameter = Nothing
        Private _ValorCorrecao_prcVenda_W As AggregateParameter = Nothing
        Private _ValorCorrecaoAtr_prcVenda_W As AggregateParameter = Nothing
        Private _ValorJurosParc_prcVenda_W As AggregateParameter = Nothing
        Private _ValorMulta_prcVenda_W As AggregateParameter = Nothing
        Private _ValorJuros_prcVenda_W As AggregateParameter = Nothing
        Private _ValorAcres_prcVenda_W As AggregateParameter = Nothing
        Private _ValorDesconto_prcVenda_W As AggregateParameter = Nothing
        Private _VlrDescAdiant_prcVenda_W As AggregateParameter = Nothing
        Private _ValDescontoCusta_prc_W As AggregateParameter = Nothing
        Private _ValDescontoImposto_prc_W As AggregateParameter = Nothing
        Private _VlCorrecaoEmb_prcVenda_W As AggregateParameter = Nothing
        Private _ValorResiduo_Prc_W As AggregateParameter = Nothing
        Private _Valor_PrcVenda_W As AggregateParameter = Nothing
        Private _Tipo_Prc_W As AggregateParameter = Nothing
        Private _NumParc_prc_W As AggregateParameter = Nothing
        Private _NumParcGer_prc_W As AggregateParameter = Nothing
        Private _IdxReaj_Prc_W As AggregateParameter = Nothing
        Private _Multa_ven_W As AggregateParameter = Nothing
        Private _MultaFracionada_ven_W As AggregateParameter = Nothing
        Private _Juros_ven_W As AggregateParameter = Nothing
        Private _ComoParc_Prc_W As AggregateParameter = Nothing
        Private _TotParc_Prc_W As AggregateParameter = Nothing
        Private _ValorTaxaBol_Prc_W As AggregateParameter = Nothing
        Private _JurosParc_Prc_W As AggregateParameter = Nothing
        Private _AmortParc_Prc_W As AggregateParameter = Nothing
        Private _GrupoIdx_Prc_W As AggregateParameter = Nothing
        Private _Data_Prc_W As AggregateParameter = Nothing
        Private _DataCad_ven_W As AggregateParameter = Nothing
        Private _Data_ven_W As AggregateParameter = Nothing
        Private _DataCancel_ven_W As AggregateParameter = Nothing
        Private _DataCessao_ven_W As AggregateParameter = Nothing
        Private _DtIdxParc_Prc_W As AggregateParameter = Nothing
        Private _DtJurParc_Prc_W As AggregateParameter = Nothing
        Private _DataPror_prc_W As AggregateParameter = Nothing
        Private _DtParc_Prc_W As AggregateParameter = Nothing
        Private _BegEndParc_Prc_W As AggregateParameter = Nothing
        Private _CobrarMulta_prc_W As AggregateParameter = Nothing
        Private _CobrarCorrecao_prc_W As AggregateParameter = Nothing
        Private _CobrarJurosAtr_prc_W As AggregateParameter = Nothing
        Private _ValPrincipalReal_PrcVenda_W As AggregateParameter = Nothing
        Private _ValJurosReal_PrcVenda_W As AggregateParameter = Nothing
        Private _Cliente_Prc_W As AggregateParameter = Nothing
        Private _NomeCliente_ven_W As AggregateParameter = Nothing
        Private _Calculado_ven_W As AggregateParameter = Nothing
        Private _TIPO_ven_W As AggregateParameter = Nothing
        Private _Cap_Prc_W As AggregateParameter = Nothing
        Private _CapCorrecaoAtr_Prc_W As AggregateParameter = Nothing
        Private _CapJuros_Prc_W As AggregateParameter = Nothing
        Private _CapCorrecao_Prc_W As AggregateParameter = Nothing
        Private _CapMulta_Prc_W As AggregateParameter = Nothing
        Private _CapJurosAtr_Prc_W As AggregateParameter = Nothing
        Private _CapAcrescimo_Prc_W As AggregateParameter = Nothing
        Private _CapDesconto_Prc_W As AggregateParameter = Nothing
        Private _CapDescontoAntec_Prc_W As AggregateParameter = Nothing
        Private _CapTaxaBol_prc_W As AggregateParameter = Nothing
        Private _CapDescontoCusta_prc_W As AggregateParameter = Nothing
        Private _ObraFiscal_Ven_W As AggregateParameter = Nothing
        Private _ValorTot_Ven_W As AggregateParameter = Nothing
        Private _VlrVendLiq_Ven_W As AggregateParameter = Nothing
        Private _ValorDeposito_Venda_W As AggregateParameter = Nothing
        Private _AntecipaJurosLinear_ven_W As AggregateParameter = Nothing
        Private _PeriodoMesReajuste_ven_W As AggregateParameter = Nothing
        Private _ZerarCorrecaoNegativa_ven_W As AggregateParameter = Nothing
        Private _JuroAtrasoMensal_ven_W As AggregateParameter = Nothing
        Private _CapRepasse_Prc_W As AggregateParameter = Nothing
        Private _CorrecaoCrescente_ven_W As AggregateParameter = Nothing
        Private _Data_Dep_W As AggregateParameter = Nothing
        Private _SPEDPisCofins_ven_W As AggregateParameter = Nothing
        Private _ValProvisaoCurto_Ven_W As AggregateParameter = Nothing
        Private _ValProvisaoLongo_Ven_W As AggregateParameter = Nothing
        Private _CorrecaoAtrasoPerson_ven_W As AggregateParameter = Nothing
        Private _VlrPrincipal_PrcVenda_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The where tear-off above has same-named getters from PorcSegJuros_prc to DataVisao_prc,
        ''' but those getters are not cached and never touch these fields.
        ''' </summary>
        Private _PorcSegJuros_prc_W As AggregateParameter = Nothing
        Private _DataSegJuros_prc_W As AggregateParameter = Nothing
        Private _CarenciaAtraso_prc_W As AggregateParameter = Nothing
        Private _CarenciaAtrasoCorrecao_prc_W As AggregateParameter = Nothing
        Private _CobrarJurosProRata_prc_W As AggregateParameter = Nothing
        Private _CobrarJurosProRataPrimeiroMes_prc_W As AggregateParameter = Nothing
        Private _StatusVenda_ven_W As AggregateParameter = Nothing
        Private _JurosAnual_ven_W As AggregateParameter = Nothing
        Private _PeriodoMesJuros_ven_W As AggregateParameter = Nothing
        Private _ParcelaReceberExcluidaVendaCancelada_prc_W As AggregateParameter = Nothing
        Private _VlrDistDescAntecipAVP_W As AggregateParameter = Nothing
        Private _DataProrrogacao_Prc_W As AggregateParameter = Nothing
        Private _NumCtp_Prc_W As AggregateParameter = Nothing
        Private _DataCad_Prc_W As AggregateParameter = Nothing
        Private _DataIniPeriodoAluguel_Prc_W As AggregateParameter = Nothing
        Private _FechouVenda_prc_W As AggregateParameter = Nothing
        Private _DataCadastro_prc_W As AggregateParameter = Nothing
        Private _DataVisao_prc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set only by the constructor; it is the entity this clause belongs to.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read, and then holds the single tear-off built for
        ''' this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

End Class
