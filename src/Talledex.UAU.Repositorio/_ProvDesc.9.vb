' Builds filter conditions and aggregate parameters over the _ProvDesc columns through two nested
' clause classes of the entity. In the where-clause tear-off, each property read creates an
' equality WhereParameter for one column, registers it on the owning entity's Query under that
' entity's QuerySource, and returns it, so the read itself is what adds the filter. The aggregate
' clause holds the entity it was built with and creates one TearOffAggregateParameter on demand.
' For each column, it caches in a private _W field the first non-Nothing AggregateParameter that
' this tear-off hands back. The two sides differ in repeatability: a where property adds a
' condition on every read, while an aggregate property consults the tear-off only until its field
' is filled.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDesc
	Inherits SqlClientEntity

		#Region "Where Clause"
    Partial Public Class WhereClause

        #Region "TearOff's"
		Partial Public Class TearOffWhereParameter

			#Region "CodIncFGTS_PD"
			''' <summary>
			''' Each property in this tear-off adds one equality condition for its own column to the
			''' owning entity's query, using the entity's QuerySource, and returns the
			''' WhereParameter it built.
			''' </summary>
			Public ReadOnly Property CodIncFGTS_PD() As WhereParameter
				Get
					' Every condition built in this class starts with Operand.Equal. No getter
					' here picks another operand, and the column is named by a text literal that
					' must stay in step with the Parameters member passed beside it.
					Dim where As WhereParameter = New WhereParameter("CodIncFGTS_PD", Parameters.CodIncFGTS_PD, WhereParameter.Operand.Equal)
					' Reading this property changes the query. Every Get builds a new
					' WhereParameter and registers it on the entity's query, so two reads add two
					' conditions on CodIncFGTS_PD. Keep the returned object in a local rather than
					' reading the property again, and keep it out of debugger watches and logging,
					' which read it too.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The reference returned is the one just passed to AddWhereParemeter, so the
					' caller holds the same object the query was given rather than a separately
					' built one.
					Return where
				End Get
			End Property
			#End Region	

			#Region "ExtensaoDecisao_PD"
			''' <summary>
			''' Read-only with no setter, like every property of this tear-off, so reading is the
			''' only way to attach this column's condition. The getter takes no input from the
			''' caller, and its second constructor argument is always Parameters.ExtensaoDecisao_PD.
			''' </summary>
			Public ReadOnly Property ExtensaoDecisao_PD() As WhereParameter
				Get
					' Same rule as CodIncFGTS_PD: each read of this property adds another equality
					' condition on ExtensaoDecisao_PD to the query.
					Dim where As WhereParameter = New WhereParameter("ExtensaoDecisao_PD", Parameters.ExtensaoDecisao_PD, WhereParameter.Operand.Equal)
					' Registration follows construction, so if building the WhereParameter throws,
					' this read leaves the query without a new condition.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Ignoring the returned value does not undo the registration above; the
					' condition stays on the query whether or not the caller uses what comes back.
					Return where
				End Get
			End Property
			#End Region	

			#Region "InicioValidade_PD"
			''' <summary>
			''' Example: code that reads InicioValidade_PD inside a loop of three passes leaves
			''' three equality conditions on InicioValidade_PD on the query, one per pass, not one.
			''' </summary>
			Public ReadOnly Property InicioValidade_PD() As WhereParameter
				Get
					' Each read adds another equality condition on InicioValidade_PD, so a single
					' read is one exact-match condition and not a range.
					Dim where As WhereParameter = New WhereParameter("InicioValidade_PD", Parameters.InicioValidade_PD, WhereParameter.Operand.Equal)
					' _clause and its _entity are dereferenced on every read; if either is Nothing
					' the read throws NullReferenceException and no condition is added.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "TerminoValidade_PD"
			Public ReadOnly Property TerminoValidade_PD() As WhereParameter
				Get
					' Each read adds another equality condition on TerminoValidade_PD. It is built
					' separately from the InicioValidade_PD condition, and the two are not
					' combined here.
					Dim where As WhereParameter = New WhereParameter("TerminoValidade_PD", Parameters.TerminoValidade_PD, WhereParameter.Operand.Equal)
					' QuerySource is read from the entity at this moment, so each condition is
					' registered with whatever source the entity reports when the property is
					' read, not when the tear-off was created.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "DiasTrabDescFolha_PD"
			''' <summary>
			''' The column literal, the Parameters member and the region name all spell
			''' DiasTrabDescFolha_PD. The DiasTrabDesc properties below differ only in that suffix,
			''' and a mismatched literal still compiles, so a copy-and-edit slip would filter a
			''' different column.
			''' </summary>
			Public ReadOnly Property DiasTrabDescFolha_PD() As WhereParameter
				Get
					' Each read adds another equality condition on DiasTrabDescFolha_PD to the
					' entity's query.
					Dim where As WhereParameter = New WhereParameter("DiasTrabDescFolha_PD", Parameters.DiasTrabDescFolha_PD, WhereParameter.Operand.Equal)
					' Parameters.DiasTrabDescFolha_PD is read again on each property read and
					' paired with the literal column name above before the condition is
					' registered.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "DiasTrabDescAdiant_PD"
			Public ReadOnly Property DiasTrabDescAdiant_PD() As WhereParameter
				Get
					' Each read adds another equality condition on DiasTrabDescAdiant_PD to the
					' entity's query.
					Dim where As WhereParameter = New WhereParameter("DiasTrabDescAdiant_PD", Parameters.DiasTrabDescAdiant_PD, WhereParameter.Operand.Equal)
					' The entity is reached twice in this line, once for Query and once for
					' QuerySource, both through _clause._entity.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "DiasTrabDescRescisao_PD"
			Public ReadOnly Property DiasTrabDescRescisao_PD() As WhereParameter
				Get
					' Each read adds another equality condition on DiasTrabDescRescisao_PD to the
					' entity's query.
					Dim where As WhereParameter = New WhereParameter("DiasTrabDescRescisao_PD", Parameters.DiasTrabDescRescisao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "CapEstorno_PD"
			''' <summary>
			''' There is exactly one AddWhereParemeter call per read, and the getter does no check
			''' on Parameters.CapEstorno_PD for Nothing or emptiness before registering.
			''' </summary>
			Public ReadOnly Property CapEstorno_PD() As WhereParameter
				Get
					' Each read adds another equality condition on CapEstorno_PD to the entity's
					' query.
					Dim where As WhereParameter = New WhereParameter("CapEstorno_PD", Parameters.CapEstorno_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "Observacao_PD"
			Public ReadOnly Property Observacao_PD() As WhereParameter
				Get
					' Each read adds another equality condition on Observacao_PD. The operand is
					' Equal, so this is an exact match and not a partial text search.
					Dim where As WhereParameter = New WhereParameter("Observacao_PD", Parameters.Observacao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' Each read of Observacao_PD allocates one WhereParameter; nothing here reuses
					' an object from an earlier read.
					Return where
				End Get
			End Property
			#End Region	

			#Region "Alocacao_PD"
			Public ReadOnly Property Alocacao_PD() As WhereParameter
				Get
					' Each read adds another equality condition on Alocacao_PD to the entity's
					' query.
					Dim where As WhereParameter = New WhereParameter("Alocacao_PD", Parameters.Alocacao_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "AlocacaoDiasTrabDesc_PD"
			Public ReadOnly Property AlocacaoDiasTrabDesc_PD() As WhereParameter
				Get
					' Each read adds another equality condition on AlocacaoDiasTrabDesc_PD. It is
					' separate from any condition built through Alocacao_PD.
					Dim where As WhereParameter = New WhereParameter("AlocacaoDiasTrabDesc_PD", Parameters.AlocacaoDiasTrabDesc_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

			#Region "IncImp_PD"
			''' <summary>
			''' IncImp_PD is the last property of this tear-off. A column added after it keeps the
			''' same shape: its own literal and Parameters member, construction first, then
			''' AddWhereParemeter, then return.
			''' </summary>
			Public ReadOnly Property IncImp_PD() As WhereParameter
				Get
					' Each read adds another equality condition on IncImp_PD to the entity's
					' query.
					Dim where As WhereParameter = New WhereParameter("IncImp_PD", Parameters.IncImp_PD, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			#End Region	

		End Class
		#End Region	

    End Class

#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' The entity is stored exactly as given, with no check for Nothing. The attribute on this
        ''' class keeps it hidden from COM callers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' _entity is the only state the constructor sets; _tearOff and every _W field start as
            ' Nothing, so a new clause has nothing cached.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first read and then kept, so every aggregate property of this clause gets its
        ''' parameter from one TearOffAggregateParameter that has this clause as owner.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' After the first creation this test is false for the rest of the clause's life,
                ' since nothing in this class sets _tearOff back to Nothing.
                If _tearOff Is Nothing Then
                    ' Creating the tear-off on demand means a clause whose aggregate properties
                    ' are never read never constructs one.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' This is never Nothing here, because the constructor call above either returns an
                ' instance or throws.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Written only by the TearOff getter. The properties in this class reach the tear-off
        ''' through that getter rather than this field, so none of them sees the field before it is
        ''' filled.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Assigned only in the constructor; no member of this class reassigns it.
        ''' </summary>
        Private _entity As BusinessEntity

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each _W field caches what the matching TearOff property returned. Nothing means that
        ''' property has not been read yet, or that the tear-off gave back Nothing.
        ''' </summary>
        Private _CodProvDesc_PD_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The explicit = Nothing initializers match the default a reference field gets anyway;
        ''' they mark the not-yet-read state each getter tests for.
        ''' </summary>
        Private _Descricao_PD_W As AggregateParameter = Nothing
        Private _Tipo_PD_W As AggregateParameter = Nothing
        Private _TipoCalculo_PD_W As AggregateParameter = Nothing
        Private _QtdeValor_PD_W As AggregateParameter = Nothing
        Private _Porcentual_PD_W As AggregateParameter = Nothing
        Private _BaseCalculo_PD_W As AggregateParameter = Nothing
        Private _HoraExtraDSR_PD_W As AggregateParameter = Nothing
        Private _PorcDSR_PD_W As AggregateParameter = Nothing
        Private _RAIS_PD_W As AggregateParameter = Nothing
        Private _CategDirf_PD_W As AggregateParameter = Nothing
        Private _Rescisao_PD_W As AggregateParameter = Nothing
        Private _Irrf_PD_W As AggregateParameter = Nothing
        Private _Inss_PD_W As AggregateParameter = Nothing
        Private _Fgts_PD_W As AggregateParameter = Nothing
        Private _DecTerceiro_PD_W As AggregateParameter = Nothing
        Private _Ferias_PD_W As AggregateParameter = Nothing
        Private _PensaoAl_PD_W As AggregateParameter = Nothing
        Private _ContSindical_PD_W As AggregateParameter = Nothing
        Private _BaseAdtoQuinz_PD_W As AggregateParameter = Nothing
        Private _AtInat_PD_W As AggregateParameter = Nothing
        Private _VerbaIrrf_PD_W As AggregateParameter = Nothing
        Private _VerbaDec_PD_W As AggregateParameter = Nothing
        Private _VerbaInss_PD_W As AggregateParameter = Nothing
        Private _Fixo_PD_W As AggregateParameter = Nothing
        Private _ValorLimite_PD_W As AggregateParameter = Nothing
        Private _ValorExterno_PD_W As AggregateParameter = Nothing
        Private _Instituto_PD_W As AggregateParameter = Nothing
        Private _UsrCad_PD_W As AggregateParameter = Nothing
        Private _DataCad_PD_W As AggregateParameter = Nothing
        Private _CodEntidade_PD_W As AggregateParameter = Nothing
        Private _Cap_PD_W As AggregateParameter = Nothing
        Private _UsrAlt_PD_W As AggregateParameter = Nothing
        Private _DataAlt_PD_W As AggregateParameter = Nothing
        Private _Retencao_PD_W As AggregateParameter = Nothing
        Private _CodTv_PD_W As AggregateParameter = Nothing
        Private _CodPesFav_PD_W As AggregateParameter = Nothing
        Private _ChequeNominal_PD_W As AggregateParameter = Nothing
        Private _DiasTrab_PD_W As AggregateParameter = Nothing
        Private _CodEventoRes_PD_W As AggregateParameter = Nothing
        Private _CodEventoPonto_PD_W As AggregateParameter = Nothing
        Private _Anexos_PD_W As AggregateParameter = Nothing
        Private _Salario_PD_W As AggregateParameter = Nothing
        Private _Natureza_PD_W As AggregateParameter = Nothing
        Private _NumProcINSS_PD_W As AggregateParameter = Nothing
        Private _NumProcIRRF_PD_W As AggregateParameter = Nothing
        Private _NumProcFGTS_PD_W As AggregateParameter = Nothing
        Private _VerbaIrrfPlr_PD_W As AggregateParameter = Nothing
        Private _DiasHoras_PD_W As AggregateParameter = Nothing
        Private _CodIncINSS_PD_W As AggregateParameter = Nothing
        Private _CodIncIRRF_PD_W As AggregateParameter = Nothing
        ''' <summary>
        ''' This field and the eleven after it back the same twelve columns that the where-clause
        ''' tear-off in this file filters on, from CodIncFGTS_PD through IncImp_PD. The two clauses
        ''' keep separate objects for them.
        ''' </summary>
        Private _CodIncFGTS_PD_W As AggregateParameter = Nothing
        Private _ExtensaoDecisao_PD_W As AggregateParameter = Nothing
        Private _InicioValidade_PD_W As AggregateParameter = Nothing
        Private _TerminoValidade_PD_W As AggregateParameter = Nothing
        Private _DiasTrabDescFolha_PD_W As AggregateParameter = Nothing
        Private _DiasTrabDescAdiant_PD_W As AggregateParameter = Nothing
        Private _DiasTrabDescRescisao_PD_W As AggregateParameter = Nothing
        Private _CapEstorno_PD_W As AggregateParameter = Nothing
        Private _Observacao_PD_W As AggregateParameter = Nothing
        Private _Alocacao_PD_W As AggregateParameter = Nothing
        Private _AlocacaoDiasTrabDesc_PD_W As AggregateParameter = Nothing
        Private _IncImp_PD_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Unlike the where-clause properties, reads here are cached. The first read takes
        ''' TearOff.CodProvDesc_PD and later reads return that same instance, so settings made on it
        ''' through one reference are seen by every later read of this property.
        ''' </summary>
        Public ReadOnly Property CodProvDesc_PD() As AggregateParameter
            Get
                ' If TearOff.CodProvDesc_PD returns Nothing, the field stays Nothing and each
                ' later read calls the tear-off again instead of using a cached value.
                If _CodProvDesc_PD_W Is Nothing Then
                    ' This may be the read that first creates the tear-off, through the TearOff
                    ' property.
                    _CodProvDesc_PD_W = TearOff.CodProvDesc_PD
                End If
                ' Returns Nothing only when the tear-off returned Nothing on this very read; once
                ' a value is cached, this line returns it without touching TearOff.
                Return _CodProvDesc_PD_W
            End Get
        End Property

        ''' <summary>
        ''' This and the properties below follow the same cache-on-first-read rule, each backed by
        ''' its own _W field and each calling the tear-off property of the same name.
        ''' </summary>
        Public ReadOnly Property Descricao_PD() As AggregateParameter
            Get
                ' The test is a reference check on the field, so a cached AggregateParameter stays
                ' in use even if the tear-off would now return a different one.
                If _Descricao_PD_W Is Nothing Then
                    ' Example: on a fresh clause, the first Descricao_PD read calls TearOff, which
                    ' builds the tear-off, then reads TearOff.Descricao_PD into the field; a
                    ' second read skips both calls and returns the field.
                    _Descricao_PD_W = TearOff.Descricao_PD
                End If
                ' Reads of Descricao_PD fill only _Descricao_PD_W; no other _W field changes, so
                ' each column is fetched from the tear-off independently.
                Return _Descricao_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Caching is per clause instance: two AggregateClause objects keep separate _Tipo_PD_W
        ''' fields and separate tear-offs, so their Tipo_PD results come from different tear-offs.
        ''' </summary>
        Public ReadOnly Property Tipo_PD() As AggregateParameter
            Get
                If _Tipo_PD_W Is Nothing Then
                    ' If this is the first aggregate read of the clause, the TearOff getter
                    ' creates the tear-off here before Tipo_PD is read from it.
                    _Tipo_PD_W = TearOff.Tipo_PD
                End If
                Return _Tipo_PD_W
            End Get
        End Property

        Public ReadOnly Property TipoCalculo_PD() As AggregateParameter
            Get
                ' No argument reaches this getter; what it returns depends only on the tear-off
                ' and on whether an earlier read already filled the field.
                If _TipoCalculo_PD_W Is Nothing Then
                    _TipoCalculo_PD_W = TearOff.TipoCalculo_PD
                End If
                Return _TipoCalculo_PD_W
            End Get
        End Property

        Public ReadOnly Property QtdeValor_PD() As AggregateParameter
            Get
                ' Unlike the where properties, this getter calls neither the entity nor its Query
                ' directly; any effect on the query can only come from the tear-off property.
                If _QtdeValor_PD_W Is Nothing Then
                    _QtdeValor_PD_W = TearOff.QtdeValor_PD
                End If
                Return _QtdeValor_PD_W
            End Get
        End Property

        Public ReadOnly Property Porcentual_PD() As AggregateParameter
            Get
                ' Any aggregate property can be the one that first calls TearOff; whichever is
                ' read first creates the tear-off that all the others then share.
                If _Porcentual_PD_W Is Nothing Then
                    _Porcentual_PD_W = TearOff.Porcentual_PD
                End If
                Return _Porcentual_PD_W
            End Get
        End Property

        Public ReadOnly Property BaseCalculo_PD() As AggregateParameter
            Get
                ' Example: three reads of BaseCalculo_PD make one call to TearOff.BaseCalculo_PD
                ' when the first returns an object, and three calls when each returns Nothing.
                If _BaseCalculo_PD_W Is Nothing Then
                    _BaseCalculo_PD_W = TearOff.BaseCalculo_PD
                End If
                Return _BaseCalculo_PD_W
            End Get
        End Property

        Public ReadOnly Property HoraExtraDSR_PD() As AggregateParameter
            Get
                If _HoraExtraDSR_PD_W Is Nothing Then
                    _HoraExtraDSR_PD_W = TearOff.HoraExtraDSR_PD
                End If
                Return _HoraExtraDSR_PD_W
            End Get
        End Property

        Public ReadOnly Property PorcDSR_PD() As AggregateParameter
            Get
                ' Example: reading PorcDSR_PD, then HoraExtraDSR_PD, then PorcDSR_PD again calls
                ' the tear-off twice in total, once per column and none for the repeat.
                If _PorcDSR_PD_W Is Nothing Then
                    _PorcDSR_PD_W = TearOff.PorcDSR_PD
                End If
                Return _PorcDSR_PD_W
            End Get
        End Property

        ''' <summary>
        ''' Assignment happens only inside the If, so a cached value is never overwritten by a later
        ''' read of RAIS_PD.
        ''' </summary>
        Public ReadOnly Property RAIS_PD() As AggregateParameter
            Get
                If _RAIS_PD_W Is Nothing Then
                    _RAIS_PD_W = TearOff.RAIS_PD
                End If
                Return _RAIS_PD_W
            End Get
        End Property

        Public ReadOnly Property CategDirf_PD() As AggregateParameter
            Get
                If _CategDirf_PD_W Is Nothing Then
                    _CategDirf_PD_W = TearOff.CategDirf_PD
                End If
                Return _CategDirf_PD_W
            End Get
        End Property

        Public ReadOnly Property Rescisao_PD() As AggregateParameter
            Get
                If _Rescisao_PD_W Is Nothing Then
                    _Rescisao_PD_W = TearOff.Rescisao_PD
                End If
                Return _Rescisao_PD_W
            End Get
        End Property

        Public ReadOnly Property Irrf_PD() As AggregateParameter
            Get
                ' Each field is named by adding _W to its property name, and the pairing is
                ' written out by hand in every getter, so the tested, assigned and returned field
                ' must all be the same one.
                If _Irrf_PD_W Is Nothing Then
                    _Irrf_PD_W = TearOff.Irrf_PD
                End If
                Return _Irrf_PD_W
            End Get
        End Property

        Public ReadOnly Property Inss_PD() As AggregateParameter
            Get
                If _Inss_PD_W Is Nothing Then
                    _Inss_PD_W = TearOff.Inss_PD
                End If
                Return _Inss_PD_W
            End Get
        End Property

        Public ReadOnly Property Fgts_PD() As AggregateParameter
            Get
                If _Fgts_PD_W Is Nothing Then
                    _Fgts_PD_W = TearOff.Fgts_PD
                End If
                Return _Fgts_PD_W
            End Get
        End Property

        Public ReadOnly Property DecTerceiro_PD() As AggregateParameter
            Get
                If _DecTerceiro_PD_W Is Nothing Then
                    _DecTerceiro_PD_W = TearOff.DecTerceiro_PD
                End If
                Return _DecTerceiro_PD_W
            End Get
        End Property

        Public ReadOnly Property Ferias_PD() As AggregateParameter
            Get
                If _Ferias_PD_W Is Nothing Then
                    _Ferias_PD_W = TearOff.Ferias_PD
                End If
                Return _Ferias_PD_W
            End Get
        End Property

        Public ReadOnly Property PensaoAl_PD() As AggregateParameter
            Get
                If _PensaoAl_PD_W Is Nothing Then
                    _PensaoAl_PD_W = TearOff.PensaoAl_PD
                End If
                Return _PensaoAl_PD_W
            End Get
        End Property

        Public ReadOnly Property ContSindical_PD() As AggregateParameter
            Get
                If _ContSindical_PD_W Is Nothing Then
                    _ContSindical_PD_W = TearOff.ContSindical_PD
                End If
                Return _ContSindical_PD_W
            End Get
        End Property

        Public ReadOnly Property BaseAdtoQuinz_PD() As AggregateParameter
            Get
                If _BaseAdtoQuinz_PD_W Is Nothing Then
                    _BaseAdtoQuinz_PD_W = TearOff.BaseAdtoQuinz_PD
                End If
                Return _BaseAdtoQuinz_PD_W
            End Get
        End Property

        Public ReadOnly Property AtInat_PD() As AggregateParameter
            Get
                If _AtInat_PD_W Is Nothing Then
                    _AtInat_PD_W = TearOff.AtInat_PD
                End If
                Return _AtInat_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaIrrf_PD() As AggregateParameter
            Get
                If _VerbaIrrf_PD_W Is Nothing Then
                    _VerbaIrrf_PD_W = TearOff.VerbaIrrf_PD
                End If
                Return _VerbaIrrf_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaDec_PD() As AggregateParameter
            Get
                If _VerbaDec_PD_W Is Nothing Then
                    _VerbaDec_PD_W = TearOff.VerbaDec_PD
                End If
                Return _VerbaDec_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaInss_PD() As AggregateParameter
            Get
                If _VerbaInss_PD_W Is Nothing Then
                    _VerbaInss_PD_W = TearOff.VerbaInss_PD
                End If
                Return _VerbaInss_PD_W
            End Get
        End Property

        Public ReadOnly Property Fixo_PD() As AggregateParameter
            Get
                ' Fixo_PD returns the same reference on every read after the first non-Nothing
                ' fill, so comparing two reads with Is gives True.
                If _Fixo_PD_W Is Nothing Then
                    _Fixo_PD_W = TearOff.Fixo_PD
                End If
                Return _Fixo_PD_W
            End Get
        End Property

        Public ReadOnly Property ValorLimite_PD() As AggregateParameter
            Get
                If _ValorLimite_PD_W Is Nothing Then
                    _ValorLimite_PD_W = TearOff.ValorLimite_PD
                End If
                Return _ValorLimite_PD_W
            End Get
        End Property

        Public ReadOnly Property ValorExterno_PD() As AggregateParameter
            Get
                If _ValorExterno_PD_W Is Nothing Then
                    _ValorExterno_PD_W = TearOff.ValorExterno_PD
                End If
                Return _ValorExterno_PD_W
            End Get
        End Property

        Public ReadOnly Property Instituto_PD() As AggregateParameter
            Get
                If _Instituto_PD_W Is Nothing Then
                    _Instituto_PD_W = TearOff.Instituto_PD
                End If
                Return _Instituto_PD_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_PD() As AggregateParameter
            Get
                If _UsrCad_PD_W Is Nothing Then
                    _UsrCad_PD_W = TearOff.UsrCad_PD
                End If
                Return _UsrCad_PD_W
            End Get
        End Property

        Public ReadOnly Property DataCad_PD() As AggregateParameter
            Get
                If _DataCad_PD_W Is Nothing Then
                    _DataCad_PD_W = TearOff.DataCad_PD
                End If
                Return _DataCad_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEntidade_PD() As AggregateParameter
            Get
                If _CodEntidade_PD_W Is Nothing Then
                    _CodEntidade_PD_W = TearOff.CodEntidade_PD
                End If
                Return _CodEntidade_PD_W
            End Get
        End Property

        Public ReadOnly Property Cap_PD() As AggregateParameter
            Get
                ' Cap_PD and CapEstorno_PD share only a name prefix; each has its own field and
                ' its own tear-off call.
                If _Cap_PD_W Is Nothing Then
                    _Cap_PD_W = TearOff.Cap_PD
                End If
                Return _Cap_PD_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_PD() As AggregateParameter
            Get
                If _UsrAlt_PD_W Is Nothing Then
                    _UsrAlt_PD_W = TearOff.UsrAlt_PD
                End If
                Return _UsrAlt_PD_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_PD() As AggregateParameter
            Get
                If _DataAlt_PD_W Is Nothing Then
                    _DataAlt_PD_W = TearOff.DataAlt_PD
                End If
                Return _DataAlt_PD_W
            End Get
        End Property

        Public ReadOnly Property Retencao_PD() As AggregateParameter
            Get
                If _Retencao_PD_W Is Nothing Then
                    _Retencao_PD_W = TearOff.Retencao_PD
                End If
                Return _Retencao_PD_W
            End Get
        End Property

        Public ReadOnly Property CodTv_PD() As AggregateParameter
            Get
                If _CodTv_PD_W Is Nothing Then
                    _CodTv_PD_W = TearOff.CodTv_PD
                End If
                Return _CodTv_PD_W
            End Get
        End Property

        Public ReadOnly Property CodPesFav_PD() As AggregateParameter
            Get
                If _CodPesFav_PD_W Is Nothing Then
                    _CodPesFav_PD_W = TearOff.CodPesFav_PD
                End If
                Return _CodPesFav_PD_W
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_PD() As AggregateParameter
            Get
                If _ChequeNominal_PD_W Is Nothing Then
                    _ChequeNominal_PD_W = TearOff.ChequeNominal_PD
                End If
                Return _ChequeNominal_PD_W
            End Get
        End Property

        Public ReadOnly Property DiasTrab_PD() As AggregateParameter
            Get
                If _DiasTrab_PD_W Is Nothing Then
                    ' DiasTrab_PD is cached apart from the DiasTrabDesc fields; each of those has
                    ' its own field and its own tear-off call.
                    _DiasTrab_PD_W = TearOff.DiasTrab_PD
                End If
                Return _DiasTrab_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEventoRes_PD() As AggregateParameter
            Get
                If _CodEventoRes_PD_W Is Nothing Then
                    _CodEventoRes_PD_W = TearOff.CodEventoRes_PD
                End If
                Return _CodEventoRes_PD_W
            End Get
        End Property

        Public ReadOnly Property CodEventoPonto_PD() As AggregateParameter
            Get
                If _CodEventoPonto_PD_W Is Nothing Then
                    _CodEventoPonto_PD_W = TearOff.CodEventoPonto_PD
                End If
                Return _CodEventoPonto_PD_W
            End Get
        End Property

        Public ReadOnly Property Anexos_PD() As AggregateParameter
            Get
                If _Anexos_PD_W Is Nothing Then
                    _Anexos_PD_W = TearOff.Anexos_PD
                End If
                Return _Anexos_PD_W
            End Get
        End Property

        Public ReadOnly Property Salario_PD() As AggregateParameter
            Get
                If _Salario_PD_W Is Nothing Then
                    _Salario_PD_W = TearOff.Salario_PD
                End If
                Return _Salario_PD_W
            End Get
        End Property

        Public ReadOnly Property Natureza_PD() As AggregateParameter
            Get
                If _Natureza_PD_W Is Nothing Then
                    _Natureza_PD_W = TearOff.Natureza_PD
                End If
                Return _Natureza_PD_W
            End Get
        End Property

        Public ReadOnly Property NumProcINSS_PD() As AggregateParameter
            Get
                If _NumProcINSS_PD_W Is Nothing Then
                    ' NumProcINSS_PD, NumProcIRRF_PD and NumProcFGTS_PD differ only in the suffix
                    ' of field and tear-off member, so each getter must name its own pair in both
                    ' places.
                    _NumProcINSS_PD_W = TearOff.NumProcINSS_PD
                End If
                Return _NumProcINSS_PD_W
            End Get
        End Property

        Public ReadOnly Property NumProcIRRF_PD() As AggregateParameter
            Get
                If _NumProcIRRF_PD_W Is Nothing Then
                    _NumProcIRRF_PD_W = TearOff.NumProcIRRF_PD
                End If
                Return _NumProcIRRF_PD_W
            End Get
        End Property

        Public ReadOnly Property NumProcFGTS_PD() As AggregateParameter
            Get
                If _NumProcFGTS_PD_W Is Nothing Then
                    _NumProcFGTS_PD_W = TearOff.NumProcFGTS_PD
                End If
                Return _NumProcFGTS_PD_W
            End Get
        End Property

        Public ReadOnly Property VerbaIrrfPlr_PD() As AggregateParameter
            Get
                If _VerbaIrrfPlr_PD_W Is Nothing Then
                    ' VerbaIrrfPlr_PD has its own field, separate from _VerbaIrrf_PD_W, so reading
                    ' VerbaIrrf_PD first does not supply this property's value.
                    _VerbaIrrfPlr_PD_W = TearOff.VerbaIrrfPlr_PD
                End If
                Return _VerbaIrrfPlr_PD_W
            End Get
        End Property

        Public ReadOnly Property DiasHoras_PD() As AggregateParameter
            Get
                If _DiasHoras_PD_W Is Nothing Then
                    _DiasHoras_PD_W = TearOff.DiasHoras_PD
                End If
                Return _DiasHoras_PD_W
            End Get
        End Property

        Public ReadOnly Property CodIncINSS_PD() As AggregateParameter
            Get
                If _CodIncINSS_PD_W Is Nothing Then
                    _CodIncINSS_PD_W = TearOff.CodIncINSS_PD
                End If
                Return _CodIncINSS_PD_W
            End Get
        End Property

        Public ReadOnly Property CodIncIRRF_PD() As AggregateParameter
            Get
                If _CodIncIRRF_PD_W Is Nothing Then
                    _CodIncIRRF_PD_W = TearOff.CodIncIRRF_PD
                End If
                Return _CodIncIRRF_PD_W
            End Get
        End Property

        Public ReadOnly Property CodIncFGTS_PD() As AggregateParameter
            Get
                ' This CodIncFGTS_PD returns a cached AggregateParameter, whereas the where-clause
                ' property of the same name returns a new WhereParameter on every read and adds it
                ' to the query each time.
                If _CodIncFGTS_PD_W Is Nothing Then
                    _CodIncFGTS_PD_W = TearOff.CodIncFGTS_PD
                End If
                Return _CodIncFGTS_PD_W
            End Get
        End Property

        Public ReadOnly Property ExtensaoDecisao_PD() As AggregateParameter
            Get
                If _ExtensaoDecisao_PD_W Is Nothing Then
                    _ExtensaoDecisao_PD_W = TearOff.ExtensaoDecisao_PD
                End If
                Return _ExtensaoDecisao_PD_W
            End Get
        End Property

        Public ReadOnly Property InicioValidade_PD() As AggregateParameter
            Get
                ' InicioValidade_PD and TerminoValidade_PD are fetched and cached independently;
                ' reading one leaves the other's field Nothing.
                If _InicioValidade_PD_W Is Nothing Then
                    _InicioValidade_PD_W = TearOff.InicioValidade_PD
                End If
                Return _InicioValidade_PD_W
            End Get
        End Property

        Public ReadOnly Property TerminoValidade_PD() As AggregateParameter
            Get
                If _TerminoValidade_PD_W Is Nothing Then
                    _TerminoValidade_PD_W = TearOff.TerminoValidade_PD
                End If
                Return _TerminoValidade_PD_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescFolha_PD() As AggregateParameter
            Get
                If _DiasTrabDescFolha_PD_W Is Nothing Then
                    ' Reading DiasTrabDescFolha_PD here adds no WhereParameter; in this file only
                    ' the where-clause tear-off properties call AddWhereParemeter.
                    _DiasTrabDescFolha_PD_W = TearOff.DiasTrabDescFolha_PD
                End If
                Return _DiasTrabDescFolha_PD_W
            End Get
        End Property

        Public ReadOnly Property DiasTrabDescAdiant_PD() As AggregateParameter
            Get
                If _DiasTrabDescAdiant_PD_W Is Nothing Then
                    ' DiasTrabDescAdiant_PD is the last property of this clause and follows the
                    ' same test, fill and return sequence as every one above it.
                    _DiasTrabDescAdiant_PD_W = TearOff.DiasTrabDescAdiant_PD
                End If
                Return _DiasTrabDescAdiant_PD_W
            End Get
        End Property

#End Region

    End Class

#End Region

End Class
