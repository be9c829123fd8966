' Builds the filter and aggregate parameters used when querying this entity's columns. In the
' where section, each tear-off property constructs a WhereParameter for its column with the Equal
' operand and registers it at once with the entity's Query against the current QuerySource. The
' aggregate section is created around a BusinessEntity and builds one TearOffAggregateParameter on
' demand. Each column has a private slot that caches the AggregateParameter fetched from that
' tear-off on the column's first read. The where side changes shared query state on every read, so
' its filters depend on QuerySource being set first. The aggregate side shares only its one
' tear-off and its cache slots.
Imports Talledex.UAU.DAL

Imports System
Imports System.Data.SqlClient

Partial Public MustInherit Class _ProvDescFunc
    Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

#Region "TearOff's"
        Partial Public class TearOffWhereParameter

            ''' <summary>
            ''' This getter has a side effect, so anything that evaluates it also adds a filter
            ''' to the query. That includes debugger watches, data binding or reflection over
            ''' the class's properties.
            ''' </summary>
            Public ReadOnly Property UsrCad_PDFunc() As WhereParameter
                Get
                    ' The parameter always starts with the Equal operand. The column name
                    ' literal and the Parameters member are separate spellings of the same
                    ' column, kept in step by hand in each getter. A rename has to change
                    ' both.
                    Dim where As WhereParameter = New WhereParameter("UsrCad_PDFunc", Parameters.UsrCad_PDFunc, WhereParameter.Operand.Equal)
                    ' Every read of this property passes a new parameter to AddWhereParemeter,
                    ' so reading it twice registers two filters on the same column. Read it
                    ' once per condition and keep the returned object. The same holds for
                    ' every getter in this class.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets back the same instance that was handed to
                    ' AddWhereParemeter, not a new one.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' DataCad_PDFunc follows the same build, register and return steps as UsrCad_PDFunc.
            ''' This tear-off has no cache field, so nothing ties one read to an earlier one and
            ''' each read produces its own parameter.
            ''' </summary>
            Public ReadOnly Property DataCad_PDFunc() As WhereParameter
                Get
                    ' Both arguments name DataCad_PDFunc. The Equal operand is fixed here whatever
                    ' the column holds, so the initial condition for this column is equality, not
                    ' a range.
                    Dim where As WhereParameter = New WhereParameter("DataCad_PDFunc", Parameters.DataCad_PDFunc, WhereParameter.Operand.Equal)
                    ' The filter is registered against the entity's QuerySource as it stands
                    ' at the moment of the read. Set the query source before touching these
                    ' properties.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Registration has already happened by this line, so the filter is part of the
                    ' query when the caller receives it. A statement that evaluates the property
                    ' and discards the result still leaves a DataCad_PDFunc filter behind.
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEntidade_PDFunc() As WhereParameter
                Get
                    ' The name literal is what identifies the column to the WhereParameter.
                    ' Copying a getter to add a column and changing only the property name would
                    ' register a filter on the copied column under the new property's name.
                    Dim where As WhereParameter = New WhereParameter("CodEntidade_PDFunc", Parameters.CodEntidade_PDFunc, WhereParameter.Operand.Equal)
                    ' The tear-off holds no entity of its own and reaches the query through its
                    ' owning where clause and that clause's entity. If _clause or the clause's
                    ' _entity is Nothing, this line throws NullReferenceException after the
                    ' parameter is built but before anything is registered.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_PDFunc() As WhereParameter
                Get
                    ' Example: reading Cap_PDFunc and CapEstorno_PDFunc once each yields two
                    ' parameters, named "Cap_PDFunc" and "CapEstorno_PDFunc". The shared prefix
                    ' has no effect, because each getter passes its own full literal.
                    Dim where As WhereParameter = New WhereParameter("Cap_PDFunc", Parameters.Cap_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_PDFunc() As WhereParameter
                Get
                    ' UsrAlt_PDFunc and UsrCad_PDFunc are separate columns, and each getter names
                    ' only its own. A condition on both needs one read of each and results in two
                    ' registered filters.
                    Dim where As WhereParameter = New WhereParameter("UsrAlt_PDFunc", Parameters.UsrAlt_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DataAlt_PDFunc", Parameters.DataAlt_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Retencao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Retencao_PDFunc", Parameters.Retencao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodTv_PDFunc", Parameters.CodTv_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_PDFunc() As WhereParameter
                Get
                    ' Whatever Parameters.CodPesFav_PDFunc supplies is passed straight to the
                    ' constructor with no check here, so a Nothing value would reach
                    ' WhereParameter unchanged.
                    Dim where As WhereParameter = New WhereParameter("CodPesFav_PDFunc", Parameters.CodPesFav_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_PDFunc() As WhereParameter
                Get
                    ' Example: reading ChequeNominal_PDFunc inside a loop of five iterations
                    ' registers five ChequeNominal_PDFunc filters. For a single condition, read
                    ' the property before the loop and reuse the variable.
                    Dim where As WhereParameter = New WhereParameter("ChequeNominal_PDFunc", Parameters.ChequeNominal_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrab_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasTrab_PDFunc", Parameters.DiasTrab_PDFunc, WhereParameter.Operand.Equal)
                    ' QuerySource is fetched from the entity on every call and is not stored in
                    ' the tear-off. If the entity's QuerySource changes between two reads of
                    ' DiasTrab_PDFunc, the two filters are registered against different sources.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoRes_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEventoRes_PDFunc", Parameters.CodEventoRes_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Anexos_PDFunc", Parameters.Anexos_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Salario_PDFunc() As WhereParameter
                Get
                    ' Nothing in this getter depends on the column's data type. Any
                    ' column-specific detail beyond the name reaches the filter only through
                    ' Parameters.Salario_PDFunc.
                    Dim where As WhereParameter = New WhereParameter("Salario_PDFunc", Parameters.Salario_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcINSS_PDFunc() As WhereParameter
                Get
                    ' Example: filtering on NumProcINSS_PDFunc, NumProcIRRF_PDFunc and
                    ' NumProcFGTS_PDFunc takes three reads, one per property, and makes three
                    ' AddWhereParemeter calls, one per column. How those filters are combined is
                    ' not decided in these getters.
                    Dim where As WhereParameter = New WhereParameter("NumProcINSS_PDFunc", Parameters.NumProcINSS_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcIRRF_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProcIRRF_PDFunc", Parameters.NumProcIRRF_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProcFGTS_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("NumProcFGTS_PDFunc", Parameters.NumProcFGTS_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VerbaIrrfPlr_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("VerbaIrrfPlr_PDFunc", Parameters.VerbaIrrfPlr_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasHoras_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasHoras_PDFunc", Parameters.DiasHoras_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncINSS_PDFunc() As WhereParameter
                Get
                    ' The three CodInc getters differ only in their literal and their Parameters
                    ' member. A mismatch between the two in any one of them would pair one
                    ' column's name with another column's parameter, and nothing here would detect
                    ' it.
                    Dim where As WhereParameter = New WhereParameter("CodIncINSS_PDFunc", Parameters.CodIncINSS_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncIRRF_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodIncIRRF_PDFunc", Parameters.CodIncIRRF_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodIncFGTS_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodIncFGTS_PDFunc", Parameters.CodIncFGTS_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ExtensaoDecisao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("ExtensaoDecisao_PDFunc", Parameters.ExtensaoDecisao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioValidade_PDFunc() As WhereParameter
                Get
                    ' InicioValidade_PDFunc and TerminoValidade_PDFunc each start as their own
                    ' Equal filter. Limiting by both columns takes one read of each, which gives
                    ' two separately registered parameters.
                    Dim where As WhereParameter = New WhereParameter("InicioValidade_PDFunc", Parameters.InicioValidade_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoValidade_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("TerminoValidade_PDFunc", Parameters.TerminoValidade_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescFolha_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescFolha_PDFunc", Parameters.DiasTrabDescFolha_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescAdiant_PDFunc() As WhereParameter
                Get
                    ' The getters share no state. The order in which DiasTrabDescFolha_PDFunc,
                    ' DiasTrabDescAdiant_PDFunc and DiasTrabDescRescisao_PDFunc are read changes
                    ' only the order of the AddWhereParemeter calls, not which parameters are
                    ' built.
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescAdiant_PDFunc", Parameters.DiasTrabDescAdiant_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DiasTrabDescRescisao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("DiasTrabDescRescisao_PDFunc", Parameters.DiasTrabDescRescisao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapEstorno_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CapEstorno_PDFunc", Parameters.CapEstorno_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Observacao_PDFunc", Parameters.Observacao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_PDFunc() As WhereParameter
                Get
                    ' Like the others, this getter takes no argument and has no setter. A read is
                    ' the only way to add a CodEmp_PDFunc filter through this tear-off, and each
                    ' read adds exactly one more registered filter.
                    Dim where As WhereParameter = New WhereParameter("CodEmp_PDFunc", Parameters.CodEmp_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEventoPonto_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("CodEventoPonto_PDFunc", Parameters.CodEventoPonto_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Natureza_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Natureza_PDFunc", Parameters.Natureza_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Alocacao_PDFunc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter("Alocacao_PDFunc", Parameters.Alocacao_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AlocacaoDiasTrabDesc_PDFunc() As WhereParameter
                Get
                    ' AlocacaoDiasTrabDesc_PDFunc is a column name of its own, not a combination
                    ' of Alocacao_PDFunc and the DiasTrabDesc getters. Reading it registers one
                    ' filter on that single name.
                    Dim where As WhereParameter = New WhereParameter("AlocacaoDiasTrabDesc_PDFunc", Parameters.AlocacaoDiasTrabDesc_PDFunc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IncImp_PDFunc() As WhereParameter
                Get
                    ' A new column added to this tear-off needs its literal, its Parameters member
                    ' and this same registration call. A getter that only constructed the
                    ' parameter would return one that was never passed to AddWhereParemeter.
                    Dim where As WhereParameter = New WhereParameter("IncImp_PDFunc", Parameters.IncImp_PDFunc, WhereParameter.Operand.Equal)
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
        ''' This only stores the owning entity. Nothing is validated or queried here, so a
        ''' Nothing entity is accepted at construction.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every cached aggregate property reaches its parameter through this property, so the
        ''' first aggregate read of any column is what creates the tear-off. Example: reading
        ''' CodProvDesc_PDFunc and then Tipo_PDFunc builds the tear-off on the first read and reuses
        ''' it on the second.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' The tear-off is created on first use and the same instance is returned
                ' afterwards. All aggregate properties of this clause therefore share one
                ' tear-off, built with a reference back to this clause.
                If _tearOff Is Nothing Then
                    ' Me is passed, so the tear-off is tied to this clause instance. Because
                    ' _tearOff is an instance field, a second AggregateClause builds its own
                    ' tear-off and does not share this one.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' If the constructor above throws, _tearOff stays Nothing and the next read tries
                ' again. Once set, the field is never reassigned in this code, so the tear-off
                ' lasts as long as the clause.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' This is assigned only in the constructor.
        ''' </summary>
        Private _entity as BusinessEntity
        ''' <summary>
        ''' This stays Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Each column has one cache slot, left as Nothing until its property is first read.
        ''' From then on the property returns this same object for the life of the clause.
        ''' </summary>
        Private _CodProvDesc_PDFunc_W As AggregateParameter = Nothing
        ''' <summary>
        ''' Each slot name must match the property that fills it, because each getter tests and
        ''' fills only its own slot.
        ''' </summary>
        Private _NumCapRH_PDFunc_W As AggregateParameter = Nothing
        Private _Descricao_PDFunc_W As AggregateParameter = Nothing
        Private _Tipo_PDFunc_W As AggregateParameter = Nothing
        Private _TipoCalculo_PDFunc_W As AggregateParameter = Nothing
        Private _QtdeValor_PDFunc_W As AggregateParameter = Nothing
        Private _Porcentual_PDFunc_W As AggregateParameter = Nothing
        Private _BaseCalculo_PDFunc_W As AggregateParameter = Nothing
        Private _HoraExtraDSR_PDFunc_W As AggregateParameter = Nothing
        Private _PorcDSR_PDFunc_W As AggregateParameter = Nothing
        Private _RAIS_PDFunc_W As AggregateParameter = Nothing
        Private _CategDirf_PDFunc_W As AggregateParameter = Nothing
        Private _Rescisao_PDFunc_W As AggregateParameter = Nothing
        Private _Irrf_PDFunc_W As AggregateParameter = Nothing
        Private _Inss_PDFunc_W As AggregateParameter = Nothing
        Private _Fgts_PDFunc_W As AggregateParameter = Nothing
        Private _DecTerceiro_PDFunc_W As AggregateParameter = Nothing
        Private _Ferias_PDFunc_W As AggregateParameter = Nothing
        Private _PensaoAl_PDFunc_W As AggregateParameter = Nothing
        Private _ContSindical_PDFunc_W As AggregateParameter = Nothing
        Private _BaseAdtoQuinz_PDFunc_W As AggregateParameter = Nothing
        Private _AtInat_PDFunc_W As AggregateParameter = Nothing
        Private _VerbaIrrf_PDFunc_W As AggregateParameter = Nothing
        Private _VerbaDec_PDFunc_W As AggregateParameter = Nothing
        Private _VerbaInss_PDFunc_W As AggregateParameter = Nothing
        Private _Fixo_PDFunc_W As AggregateParameter = Nothing
        Private _ValorLimite_PDFunc_W As AggregateParameter = Nothing
        Private _ValorExterno_PDFunc_W As AggregateParameter = Nothing
        Private _Instituto_PDFunc_W As AggregateParameter = Nothing
        ''' <summary>
        ''' These slots reuse column names that also appear in the where tear-off, but they hold
        ''' AggregateParameter objects and share nothing with the WhereParameter instances built
        ''' there.
        ''' </summary>
        Private _UsrCad_PDFunc_W As AggregateParameter = Nothing
        Private _DataCad_PDFunc_W As AggregateParameter = Nothing
        Private _CodEntidade_PDFunc_W As AggregateParameter = Nothing
        Private _Cap_PDFunc_W As AggregateParameter = Nothing
        Private _UsrAlt_PDFunc_W As AggregateParameter = Nothing
        Private _DataAlt_PDFunc_W As AggregateParameter = Nothing
        Private _Retencao_PDFunc_W As AggregateParameter = Nothing
        Private _CodTv_PDFunc_W As AggregateParameter = Nothing
        Private _CodPesFav_PDFunc_W As AggregateParameter = Nothing
        Private _ChequeNominal_PDFunc_W As AggregateParameter = Nothing
        Private _DiasTrab_PDFunc_W As AggregateParameter = Nothing
        Private _CodEventoRes_PDFunc_W As AggregateParameter = Nothing
        Private _Anexos_PDFunc_W As AggregateParameter = Nothing
        Private _Salario_PDFunc_W As AggregateParameter = Nothing
        Private _NumProcINSS_PDFunc_W As AggregateParameter = Nothing
        Private _NumProcIRRF_PDFunc_W As AggregateParameter = Nothing
        Private _NumProcFGTS_PDFunc_W As AggregateParameter = Nothing
        Private _VerbaIrrfPlr_PDFunc_W As AggregateParameter = Nothing
        Private _DiasHoras_PDFunc_W As AggregateParameter = Nothing
        Private _CodIncINSS_PDFunc_W As AggregateParameter = Nothing
        Private _CodIncIRRF_PDFunc_W As AggregateParameter = Nothing
        Private _CodIncFGTS_PDFunc_W As AggregateParameter = Nothing
        Private _ExtensaoDecisao_PDFunc_W As AggregateParameter = Nothing
        Private _InicioValidade_PDFunc_W As AggregateParameter = Nothing
        Private _TerminoValidade_PDFunc_W As AggregateParameter = Nothing
        Private _DiasTrabDescFolha_PDFunc_W As AggregateParameter = Nothing
        Private _DiasTrabDescAdiant_PDFunc_W As AggregateParameter = Nothing
        Private _DiasTrabDescRescisao_PDFunc_W As AggregateParameter = Nothing
        Private _CapEstorno_PDFunc_W As AggregateParameter = Nothing
        Private _Observacao_PDFunc_W As AggregateParameter = Nothing
        Private _CodEmp_PDFunc_W As AggregateParameter = Nothing
        Private _CodEventoPonto_PDFunc_W As AggregateParameter = Nothing
        Private _Natureza_PDFunc_W As AggregateParameter = Nothing
        Private _Alocacao_PDFunc_W As AggregateParameter = Nothing
        Private _AlocacaoDiasTrabDesc_PDFunc_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The getters test these fields with Is Nothing, so AggregateParameter is a reference
        ''' type. The explicit = Nothing therefore matches the default, and every slot starts empty
        ''' either way.
        ''' </summary>
        Private _IncImp_PDFunc_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Every aggregate property below follows the same lazy pattern with its own slot.
        ''' Reading one column creates nothing for the other columns.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PDFunc() As AggregateParameter 
            Get
                ' The first read fetches the parameter from TearOff and caches it, and later
                ' reads return the cached object. Unlike the where tear-off above, repeated
                ' reads here never call TearOff again. If TearOff yields Nothing, the check
                ' fails again on the next read and TearOff is asked again.
                If _CodProvDesc_PDFunc_W Is Nothing Then
                    ' Example: with every slot and _tearOff empty, the first read runs TearOff,
                    ' which builds the tear-off, then reads its CodProvDesc_PDFunc member and
                    ' stores the result here. The second and third reads find the slot filled and
                    ' skip this line.
                    _CodProvDesc_PDFunc_W = TearOff.CodProvDesc_PDFunc
                End If
                ' The object returned is the one stored in the slot, so every caller of this
                ' property on the same clause receives the identical instance.
                Return _CodProvDesc_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property NumCapRH_PDFunc() As AggregateParameter 
            Get
                If _NumCapRH_PDFunc_W Is Nothing Then
                    ' Same cache-on-first-read rule as CodProvDesc_PDFunc. Clearing the field
                    ' would make the next read fetch a fresh parameter from TearOff.
                    _NumCapRH_PDFunc_W = TearOff.NumCapRH_PDFunc
                End If
                ' Returning the field instead of TearOff.NumCapRH_PDFunc keeps the value fixed
                ' after the first fetch, even if the tear-off would hand out a different object on
                ' a later call.
                Return _NumCapRH_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_PDFunc() As AggregateParameter 
            Get
                If _Descricao_PDFunc_W Is Nothing Then
                    ' Each getter tests the same field it fills and returns. If one getter checked
                    ' one slot but assigned another, the checked slot would stay Nothing and be
                    ' refetched on every read.
                    _Descricao_PDFunc_W = TearOff.Descricao_PDFunc
                End If
                Return _Descricao_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Tipo_PDFunc() As AggregateParameter 
            Get
                If _Tipo_PDFunc_W Is Nothing Then
                    ' Tipo_PDFunc and TipoCalculo_PDFunc below are separate columns with separate
                    ' slots and separate TearOff members, so caching one never supplies the other.
                    _Tipo_PDFunc_W = TearOff.Tipo_PDFunc
                End If
                Return _Tipo_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_PDFunc() As AggregateParameter 
            Get
                If _TipoCalculo_PDFunc_W Is Nothing Then
                    _TipoCalculo_PDFunc_W = TearOff.TipoCalculo_PDFunc
                End If
                Return _TipoCalculo_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property QtdeValor_PDFunc() As AggregateParameter 
            Get
                If _QtdeValor_PDFunc_W Is Nothing Then
                    _QtdeValor_PDFunc_W = TearOff.QtdeValor_PDFunc
                End If
                Return _QtdeValor_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property Porcentual_PDFunc() As AggregateParameter 
            Get
                If _Porcentual_PDFunc_W Is Nothing Then
                    ' The property has no setter and the slot is private, so outside code cannot
                    ' replace the cached Porcentual_PDFunc parameter. Only this getter's first
                    ' non-Nothing fetch decides it.
                    _Porcentual_PDFunc_W = TearOff.Porcentual_PDFunc
                End If
                Return _Porcentual_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_PDFunc() As AggregateParameter 
            Get
                If _BaseCalculo_PDFunc_W Is Nothing Then
                    _BaseCalculo_PDFunc_W = TearOff.BaseCalculo_PDFunc
                End If
                Return _BaseCalculo_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property HoraExtraDSR_PDFunc() As AggregateParameter 
            Get
                If _HoraExtraDSR_PDFunc_W Is Nothing Then
                    ' HoraExtraDSR_PDFunc and PorcDSR_PDFunc both fetch through TearOff. After any
                    ' earlier aggregate read on this clause, neither of them builds a new
                    ' tear-off.
                    _HoraExtraDSR_PDFunc_W = TearOff.HoraExtraDSR_PDFunc
                End If
                Return _HoraExtraDSR_PDFunc_W
            End Get
        End Property

        Public ReadOnly Property PorcDSR_PDFunc() As AggregateParameter 
            Get
                If _PorcDSR_PDFunc_W Is Nothing Then
                    ' The slot is filled only when it is empty, so the value stored on the first
                    ' non-Nothing fetch is reused for every later read on this clause.
                    _PorcDSR_PDFunc_W = TearOff.PorcDSR_PDFunc
                End If
                ' Returning the cached field keeps this getter's result the same across reads, as
                ' with the other aggregate properties. This differs from the where tear-off, where
                ' each read returns a new parameter.
                Return _PorcDSR_PDFunc_W
            End Get
        End Property


    End Class
#End Region	

End Class
