' Gives the _ProvDescFunc entity, a SqlClientEntity, two nested helpers: WhereClause, which hands
' out a WhereParameter for each column property it exposes, and MyFields, which holds one
' UAUADODB.Field reference per column. WhereClause is built around a BusinessEntity and creates a
' single TearOffWhereParameter on demand. Each column property asks that shared object for its
' parameter the first time it is read and caches the result in its own backing field. Because the
' cached object is returned on every later read, conditions set on it through one read are still
' there on the next. MyFields is a plain holder whose properties store and return whatever Field
' is assigned. The block is compiled only when the conditional compilation constant UAU_VERSION
' does not evaluate to true.
#If Not (UAU_VERSION) Then
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ProvDescFunc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class WhereClause

		''' <summary>
		''' Backing cache for the WhereParameter of each column; every field starts as Nothing and
		''' is filled by its matching property on first read, so a field that is still Nothing means
		''' that column's parameter has not yet been requested on this WhereClause instance.
		''' </summary>
		Private _CodProvDesc_PDFunc_W As WhereParameter = Nothing
		Private _NumCapRH_PDFunc_W As WhereParameter = Nothing
		Private _Descricao_PDFunc_W As WhereParameter = Nothing
		Private _Tipo_PDFunc_W As WhereParameter = Nothing
		Private _TipoCalculo_PDFunc_W As WhereParameter = Nothing
		Private _QtdeValor_PDFunc_W As WhereParameter = Nothing
		Private _Porcentual_PDFunc_W As WhereParameter = Nothing
		Private _BaseCalculo_PDFunc_W As WhereParameter = Nothing
		Private _HoraExtraDSR_PDFunc_W As WhereParameter = Nothing
		Private _PorcDSR_PDFunc_W As WhereParameter = Nothing
		Private _RAIS_PDFunc_W As WhereParameter = Nothing
		Private _CategDirf_PDFunc_W As WhereParameter = Nothing
		Private _Rescisao_PDFunc_W As WhereParameter = Nothing
		Private _Irrf_PDFunc_W As WhereParameter = Nothing
		Private _Inss_PDFunc_W As WhereParameter = Nothing
		Private _Fgts_PDFunc_W As WhereParameter = Nothing
		Private _DecTerceiro_PDFunc_W As WhereParameter = Nothing
		Private _Ferias_PDFunc_W As WhereParameter = Nothing
		Private _PensaoAl_PDFunc_W As WhereParameter = Nothing
		Private _ContSindical_PDFunc_W As WhereParameter = Nothing
		Private _BaseAdtoQuinz_PDFunc_W As WhereParameter = Nothing
		Private _AtInat_PDFunc_W As WhereParameter = Nothing
		Private _VerbaIrrf_PDFunc_W As WhereParameter = Nothing
		Private _VerbaDec_PDFunc_W As WhereParameter = Nothing
		Private _VerbaInss_PDFunc_W As WhereParameter = Nothing
		Private _Fixo_PDFunc_W As WhereParameter = Nothing
		Private _ValorLimite_PDFunc_W As WhereParameter = Nothing
		Private _ValorExterno_PDFunc_W As WhereParameter = Nothing
		Private _Instituto_PDFunc_W As WhereParameter = Nothing
		Private _UsrCad_PDFunc_W As WhereParameter = Nothing
		Private _DataCad_PDFunc_W As WhereParameter = Nothing
		Private _CodEntidade_PDFunc_W As WhereParameter = Nothing
		Private _Cap_PDFunc_W As WhereParameter = Nothing
		Private _UsrAlt_PDFunc_W As WhereParameter = Nothing
		Private _DataAlt_PDFunc_W As WhereParameter = Nothing
		Private _Retencao_PDFunc_W As WhereParameter = Nothing
		Private _CodTv_PDFunc_W As WhereParameter = Nothing
		Private _CodPesFav_PDFunc_W As WhereParameter = Nothing
		Private _ChequeNominal_PDFunc_W As WhereParameter = Nothing
		Private _DiasTrab_PDFunc_W As WhereParameter = Nothing
		Private _CodEventoRes_PDFunc_W As WhereParameter = Nothing
		Private _Anexos_PDFunc_W As WhereParameter = Nothing
		Private _Salario_PDFunc_W As WhereParameter = Nothing
		Private _NumProcINSS_PDFunc_W As WhereParameter = Nothing
		Private _NumProcIRRF_PDFunc_W As WhereParameter = Nothing
		Private _NumProcFGTS_PDFunc_W As WhereParameter = Nothing
		Private _VerbaIrrfPlr_PDFunc_W As WhereParameter = Nothing
		Private _DiasHoras_PDFunc_W As WhereParameter = Nothing
		Private _CodIncINSS_PDFunc_W As WhereParameter = Nothing
		Private _CodIncIRRF_PDFunc_W As WhereParameter = Nothing
		Private _CodIncFGTS_PDFunc_W As WhereParameter = Nothing
		Private _ExtensaoDecisao_PDFunc_W As WhereParameter = Nothing
		Private _InicioValidade_PDFunc_W As WhereParameter = Nothing
		Private _TerminoValidade_PDFunc_W As WhereParameter = Nothing
		Private _DiasTrabDescFolha_PDFunc_W As WhereParameter = Nothing
		Private _DiasTrabDescAdiant_PDFunc_W As WhereParameter = Nothing
		Private _DiasTrabDescRescisao_PDFunc_W As WhereParameter = Nothing
		Private _CapEstorno_PDFunc_W As WhereParameter = Nothing
		Private _Observacao_PDFunc_W As WhereParameter = Nothing
		Private _CodEmp_PDFunc_W As WhereParameter = Nothing
		Private _CodEventoPonto_PDFunc_W As WhereParameter = Nothing
		Private _Natureza_PDFunc_W As WhereParameter = Nothing
		Private _Alocacao_PDFunc_W As WhereParameter = Nothing
		Private _AlocacaoDiasTrabDesc_PDFunc_W As WhereParameter = Nothing
		Private _IncImp_PDFunc_W As WhereParameter = Nothing

		''' <summary>
		''' Lazily returns the cached parameter for CodProvDesc_PDFunc; the same pattern repeats for
		''' each column property below, with only the backing field and the TearOff member changed.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDFunc() As WhereParameter
			Get
				' Testing for Nothing makes TearOff be consulted once per WhereClause instance for
				' this column, not on every read.
				If _CodProvDesc_PDFunc_W Is Nothing Then
					' Reading TearOff here also creates the TearOffWhereParameter if no column has
					' been requested yet, so the first read through any of these properties builds
					' the shared helper as well.
					_CodProvDesc_PDFunc_W = TearOff.CodProvDesc_PDFunc
				End If
				' Returns the cached object, so a filter value set through one read of
				' CodProvDesc_PDFunc is seen again by the next read rather than being replaced by
				' a new parameter.
				Return _CodProvDesc_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Same lazy caching as CodProvDesc_PDFunc; _NumCapRH_PDFunc_W is filled from TearOff only
		''' on the first read.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDFunc() As WhereParameter
			Get
				If _NumCapRH_PDFunc_W Is Nothing Then
					_NumCapRH_PDFunc_W = TearOff.NumCapRH_PDFunc
				End If
				Return _NumCapRH_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Trace: the first read finds _Descricao_PDFunc_W Nothing, stores TearOff.Descricao_PDFunc
		''' and returns it; a second read skips the If body and returns that same reference.
		''' </summary>
		Public ReadOnly Property Descricao_PDFunc() As WhereParameter
			Get
				If _Descricao_PDFunc_W Is Nothing Then
					_Descricao_PDFunc_W = TearOff.Descricao_PDFunc
				End If
				Return _Descricao_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Tipo_PDFunc and TipoCalculo_PDFunc have separate backing fields, so requesting one never
		''' fills or resets the other.
		''' </summary>
		Public ReadOnly Property Tipo_PDFunc() As WhereParameter
			Get
				If _Tipo_PDFunc_W Is Nothing Then
					_Tipo_PDFunc_W = TearOff.Tipo_PDFunc
				End If
				Return _Tipo_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' If TearOff.TipoCalculo_PDFunc comes back as Nothing, the field stays Nothing and the
		''' check runs again on the next read, so caching only takes hold once a non-Nothing object
		''' is returned.
		''' </summary>
		Public ReadOnly Property TipoCalculo_PDFunc() As WhereParameter
			Get
				If _TipoCalculo_PDFunc_W Is Nothing Then
					_TipoCalculo_PDFunc_W = TearOff.TipoCalculo_PDFunc
				End If
				Return _TipoCalculo_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Cached per WhereClause instance; two WhereClause objects each hold their own
		''' QtdeValor_PDFunc parameter because each has its own TearOff.
		''' </summary>
		Public ReadOnly Property QtdeValor_PDFunc() As WhereParameter
			Get
				If _QtdeValor_PDFunc_W Is Nothing Then
					_QtdeValor_PDFunc_W = TearOff.QtdeValor_PDFunc
				End If
				Return _QtdeValor_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Read-only: callers cannot assign a different parameter here, they can only work with the
		''' object this getter hands back.
		''' </summary>
		Public ReadOnly Property Porcentual_PDFunc() As WhereParameter
			Get
				If _Porcentual_PDFunc_W Is Nothing Then
					_Porcentual_PDFunc_W = TearOff.Porcentual_PDFunc
				End If
				Return _Porcentual_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Lazily filled from TearOff.BaseCalculo_PDFunc on first access, then returned unchanged
		''' on later reads.
		''' </summary>
		Public ReadOnly Property BaseCalculo_PDFunc() As WhereParameter
			Get
				If _BaseCalculo_PDFunc_W Is Nothing Then
					_BaseCalculo_PDFunc_W = TearOff.BaseCalculo_PDFunc
				End If
				Return _BaseCalculo_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern; the backing field is written only inside this getter.
		''' </summary>
		Public ReadOnly Property HoraExtraDSR_PDFunc() As WhereParameter
			Get
				If _HoraExtraDSR_PDFunc_W Is Nothing Then
					_HoraExtraDSR_PDFunc_W = TearOff.HoraExtraDSR_PDFunc
				End If
				Return _HoraExtraDSR_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property PorcDSR_PDFunc() As WhereParameter
			Get
				If _PorcDSR_PDFunc_W Is Nothing Then
					_PorcDSR_PDFunc_W = TearOff.PorcDSR_PDFunc
				End If
				Return _PorcDSR_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' The RAIS_PDFunc parameter is fetched from the shared TearOff helper once and kept for
		''' the life of this WhereClause.
		''' </summary>
		Public ReadOnly Property RAIS_PDFunc() As WhereParameter
			Get
				If _RAIS_PDFunc_W Is Nothing Then
					_RAIS_PDFunc_W = TearOff.RAIS_PDFunc
				End If
				Return _RAIS_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property CategDirf_PDFunc() As WhereParameter
			Get
				If _CategDirf_PDFunc_W Is Nothing Then
					_CategDirf_PDFunc_W = TearOff.CategDirf_PDFunc
				End If
				Return _CategDirf_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Reading this property has a side effect on first use: it fills _Rescisao_PDFunc_W and
		''' may create the TearOff helper.
		''' </summary>
		Public ReadOnly Property Rescisao_PDFunc() As WhereParameter
			Get
				If _Rescisao_PDFunc_W Is Nothing Then
					_Rescisao_PDFunc_W = TearOff.Rescisao_PDFunc
				End If
				Return _Rescisao_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Irrf_PDFunc, Inss_PDFunc and Fgts_PDFunc each cache independently; reading one does not
		''' touch the others.
		''' </summary>
		Public ReadOnly Property Irrf_PDFunc() As WhereParameter
			Get
				If _Irrf_PDFunc_W Is Nothing Then
					_Irrf_PDFunc_W = TearOff.Irrf_PDFunc
				End If
				Return _Irrf_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property Inss_PDFunc() As WhereParameter
			Get
				If _Inss_PDFunc_W Is Nothing Then
					_Inss_PDFunc_W = TearOff.Inss_PDFunc
				End If
				Return _Inss_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property Fgts_PDFunc() As WhereParameter
			Get
				If _Fgts_PDFunc_W Is Nothing Then
					_Fgts_PDFunc_W = TearOff.Fgts_PDFunc
				End If
				Return _Fgts_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property DecTerceiro_PDFunc() As WhereParameter
			Get
				If _DecTerceiro_PDFunc_W Is Nothing Then
					_DecTerceiro_PDFunc_W = TearOff.DecTerceiro_PDFunc
				End If
				Return _DecTerceiro_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Lazily cached like the properties above; the first read stores TearOff.Ferias_PDFunc.
		''' </summary>
		Public ReadOnly Property Ferias_PDFunc() As WhereParameter
			Get
				If _Ferias_PDFunc_W Is Nothing Then
					_Ferias_PDFunc_W = TearOff.Ferias_PDFunc
				End If
				Return _Ferias_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property PensaoAl_PDFunc() As WhereParameter
			Get
				If _PensaoAl_PDFunc_W Is Nothing Then
					_PensaoAl_PDFunc_W = TearOff.PensaoAl_PDFunc
				End If
				Return _PensaoAl_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property ContSindical_PDFunc() As WhereParameter
			Get
				If _ContSindical_PDFunc_W Is Nothing Then
					_ContSindical_PDFunc_W = TearOff.ContSindical_PDFunc
				End If
				Return _ContSindical_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Filled from TearOff.BaseAdtoQuinz_PDFunc on first read and reused afterwards.
		''' </summary>
		Public ReadOnly Property BaseAdtoQuinz_PDFunc() As WhereParameter
			Get
				If _BaseAdtoQuinz_PDFunc_W Is Nothing Then
					_BaseAdtoQuinz_PDFunc_W = TearOff.BaseAdtoQuinz_PDFunc
				End If
				Return _BaseAdtoQuinz_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' AtInat_PDFunc is cached in _AtInat_PDFunc_W; once set, later reads return it without
		''' consulting TearOff.
		''' </summary>
		Public ReadOnly Property AtInat_PDFunc() As WhereParameter
			Get
				If _AtInat_PDFunc_W Is Nothing Then
					_AtInat_PDFunc_W = TearOff.AtInat_PDFunc
				End If
				Return _AtInat_PDFunc_W
			End Get
		End Property

		Public ReadOnly Property VerbaIrrf_PDFunc() As WhereParameter
			Get
				If _VerbaIrrf_PDFunc_W Is Nothing Then
					_VerbaIrrf_PDFunc_W = TearOff.VerbaIrrf_PDFunc
				End If
				Return _VerbaIrrf_PDFunc_W
			End Get
		End Property

		''' <summary>
		''' Last column property of this group; it follows the same check, fill and return sequence
		''' as CodProvDesc_PDFunc.
		''' </summary>
		Public ReadOnly Property VerbaDec_PDFunc() As WhereParameter
			Get
				If _VerbaDec_PDFunc_W Is Nothing Then
					_VerbaDec_PDFunc_W = TearOff.VerbaDec_PDFunc
				End If
				Return _VerbaDec_PDFunc_W
			End Get
		End Property


		''' <summary>
		''' Business entity supplied at construction; in this code it is written only by the
		''' constructor.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Stores the entity reference exactly as passed, with no Nothing check; neither the
		''' TearOff helper nor any column parameter is created here, they are built on first use.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Lazily created helper shared by every column property of this WhereClause; Nothing until
		''' TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Creates the TearOffWhereParameter once and returns that same instance afterwards, so
		''' every column property draws its parameter from one shared object.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' The Nothing check keeps a single helper per WhereClause; without it each column
				' read would build a new helper.
				If _tearOff Is Nothing Then
					' Passing Me ties the helper to this WhereClause instance, so a different
					' WhereClause gets its own helper and its own cached parameters.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		End Class
	#End Region	

	#Region "Fields"
		Partial Private Class MyFields
			''' <summary>
			''' MyFields keeps one UAUADODB.Field per column; each property is a plain get and set
			''' over its private field, with no validation, so assigning Nothing is accepted and
			''' read back as Nothing.
			''' </summary>
			Public Property AtInat_PDFunc() As UAUADODB.Field
				Get
					Return Me._AtInat_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					' The setter overwrites any earlier reference, so the last assignment wins.
					Me._AtInat_PDFunc = value
				End Set
			End Property
			''' <summary>
			''' Starts as Nothing until something assigns a Field through AtInat_PDFunc.
			''' </summary>
			Private _AtInat_PDFunc As UAUADODB.Field

			Public Property VerbaIrrf_PDFunc() As UAUADODB.Field
				Get
					Return Me._VerbaIrrf_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._VerbaIrrf_PDFunc = value
				End Set
			End Property
			Private _VerbaIrrf_PDFunc As UAUADODB.Field

			''' <summary>
			''' Plain storage for the VerbaDec_PDFunc field; the getter returns whatever the setter
			''' last stored.
			''' </summary>
			Public Property VerbaDec_PDFunc() As UAUADODB.Field
				Get
					Return Me._VerbaDec_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._VerbaDec_PDFunc = value
				End Set
			End Property
			Private _VerbaDec_PDFunc As UAUADODB.Field

			Public Property VerbaInss_PDFunc() As UAUADODB.Field
				Get
					Return Me._VerbaInss_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._VerbaInss_PDFunc = value
				End Set
			End Property
			Private _VerbaInss_PDFunc As UAUADODB.Field

			Public Property Fixo_PDFunc() As UAUADODB.Field
				Get
					Return Me._Fixo_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Fixo_PDFunc = value
				End Set
			End Property
			Private _Fixo_PDFunc As UAUADODB.Field

			''' <summary>
			''' No range or type check is made on the assigned Field; ValorLimite_PDFunc holds it as
			''' given.
			''' </summary>
			Public Property ValorLimite_PDFunc() As UAUADODB.Field
				Get
					Return Me._ValorLimite_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._ValorLimite_PDFunc = value
				End Set
			End Property
			Private _ValorLimite_PDFunc As UAUADODB.Field

			Public Property ValorExterno_PDFunc() As UAUADODB.Field
				Get
					Return Me._ValorExterno_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._ValorExterno_PDFunc = value
				End Set
			End Property
			Private _ValorExterno_PDFunc As UAUADODB.Field

			Public Property Instituto_PDFunc() As UAUADODB.Field
				Get
					Return Me._Instituto_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Instituto_PDFunc = value
				End Set
			End Property
			Private _Instituto_PDFunc As UAUADODB.Field

			Public Property UsrCad_PDFunc() As UAUADODB.Field
				Get
					Return Me._UsrCad_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._UsrCad_PDFunc = value
				End Set
			End Property
			Private _UsrCad_PDFunc As UAUADODB.Field

			''' <summary>
			''' DataCad_PDFunc and DataAlt_PDFunc are stored independently; nothing here relates one
			''' to the other.
			''' </summary>
			Public Property DataCad_PDFunc() As UAUADODB.Field
				Get
					Return Me._DataCad_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DataCad_PDFunc = value
				End Set
			End Property
			Private _DataCad_PDFunc As UAUADODB.Field

			Public Property CodEntidade_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodEntidade_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodEntidade_PDFunc = value
				End Set
			End Property
			Private _CodEntidade_PDFunc As UAUADODB.Field

			Public Property Cap_PDFunc() As UAUADODB.Field
				Get
					Return Me._Cap_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Cap_PDFunc = value
				End Set
			End Property
			Private _Cap_PDFunc As UAUADODB.Field

			Public Property UsrAlt_PDFunc() As UAUADODB.Field
				Get
					Return Me._UsrAlt_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._UsrAlt_PDFunc = value
				End Set
			End Property
			Private _UsrAlt_PDFunc As UAUADODB.Field

			''' <summary>
			''' The getter returns the stored reference directly, so it is Nothing if DataAlt_PDFunc
			''' was never assigned.
			''' </summary>
			Public Property DataAlt_PDFunc() As UAUADODB.Field
				Get
					Return Me._DataAlt_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DataAlt_PDFunc = value
				End Set
			End Property
			Private _DataAlt_PDFunc As UAUADODB.Field

			Public Property Retencao_PDFunc() As UAUADODB.Field
				Get
					Return Me._Retencao_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Retencao_PDFunc = value
				End Set
			End Property
			Private _Retencao_PDFunc As UAUADODB.Field

			Public Property CodTv_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodTv_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodTv_PDFunc = value
				End Set
			End Property
			Private _CodTv_PDFunc As UAUADODB.Field

			Public Property CodPesFav_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodPesFav_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodPesFav_PDFunc = value
				End Set
			End Property
			Private _CodPesFav_PDFunc As UAUADODB.Field

			Public Property ChequeNominal_PDFunc() As UAUADODB.Field
				Get
					Return Me._ChequeNominal_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._ChequeNominal_PDFunc = value
				End Set
			End Property
			Private _ChequeNominal_PDFunc As UAUADODB.Field

			Public Property DiasTrab_PDFunc() As UAUADODB.Field
				Get
					Return Me._DiasTrab_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DiasTrab_PDFunc = value
				End Set
			End Property
			Private _DiasTrab_PDFunc As UAUADODB.Field

			Public Property CodEventoRes_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodEventoRes_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodEventoRes_PDFunc = value
				End Set
			End Property
			Private _CodEventoRes_PDFunc As UAUADODB.Field

			Public Property Anexos_PDFunc() As UAUADODB.Field
				Get
					Return Me._Anexos_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Anexos_PDFunc = value
				End Set
			End Property
			Private _Anexos_PDFunc As UAUADODB.Field

			''' <summary>
			''' Same plain get and set as the other MyFields properties; Salario_PDFunc holds only
			''' the Field reference.
			''' </summary>
			Public Property Salario_PDFunc() As UAUADODB.Field
				Get
					Return Me._Salario_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Salario_PDFunc = value
				End Set
			End Property
			Private _Salario_PDFunc As UAUADODB.Field

			Public Property NumProcINSS_PDFunc() As UAUADODB.Field
				Get
					Return Me._NumProcINSS_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._NumProcINSS_PDFunc = value
				End Set
			End Property
			Private _NumProcINSS_PDFunc As UAUADODB.Field

			Public Property NumProcIRRF_PDFunc() As UAUADODB.Field
				Get
					Return Me._NumProcIRRF_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._NumProcIRRF_PDFunc = value
				End Set
			End Property
			Private _NumProcIRRF_PDFunc As UAUADODB.Field

			Public Property NumProcFGTS_PDFunc() As UAUADODB.Field
				Get
					Return Me._NumProcFGTS_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._NumProcFGTS_PDFunc = value
				End Set
			End Property
			Private _NumProcFGTS_PDFunc As UAUADODB.Field

			Public Property VerbaIrrfPlr_PDFunc() As UAUADODB.Field
				Get
					Return Me._VerbaIrrfPlr_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._VerbaIrrfPlr_PDFunc = value
				End Set
			End Property
			Private _VerbaIrrfPlr_PDFunc As UAUADODB.Field

			Public Property DiasHoras_PDFunc() As UAUADODB.Field
				Get
					Return Me._DiasHoras_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DiasHoras_PDFunc = value
				End Set
			End Property
			Private _DiasHoras_PDFunc As UAUADODB.Field

			Public Property CodIncINSS_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodIncINSS_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodIncINSS_PDFunc = value
				End Set
			End Property
			Private _CodIncINSS_PDFunc As UAUADODB.Field

			Public Property CodIncIRRF_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodIncIRRF_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodIncIRRF_PDFunc = value
				End Set
			End Property
			Private _CodIncIRRF_PDFunc As UAUADODB.Field

			Public Property CodIncFGTS_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodIncFGTS_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodIncFGTS_PDFunc = value
				End Set
			End Property
			Private _CodIncFGTS_PDFunc As UAUADODB.Field

			Public Property ExtensaoDecisao_PDFunc() As UAUADODB.Field
				Get
					Return Me._ExtensaoDecisao_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._ExtensaoDecisao_PDFunc = value
				End Set
			End Property
			Private _ExtensaoDecisao_PDFunc As UAUADODB.Field

			''' <summary>
			''' InicioValidade_PDFunc and TerminoValidade_PDFunc are separate slots; no check here
			''' keeps their values in any order.
			''' </summary>
			Public Property InicioValidade_PDFunc() As UAUADODB.Field
				Get
					Return Me._InicioValidade_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._InicioValidade_PDFunc = value
				End Set
			End Property
			Private _InicioValidade_PDFunc As UAUADODB.Field

			Public Property TerminoValidade_PDFunc() As UAUADODB.Field
				Get
					Return Me._TerminoValidade_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._TerminoValidade_PDFunc = value
				End Set
			End Property
			Private _TerminoValidade_PDFunc As UAUADODB.Field

			Public Property DiasTrabDescFolha_PDFunc() As UAUADODB.Field
				Get
					Return Me._DiasTrabDescFolha_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DiasTrabDescFolha_PDFunc = value
				End Set
			End Property
			Private _DiasTrabDescFolha_PDFunc As UAUADODB.Field

			Public Property DiasTrabDescAdiant_PDFunc() As UAUADODB.Field
				Get
					Return Me._DiasTrabDescAdiant_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DiasTrabDescAdiant_PDFunc = value
				End Set
			End Property
			Private _DiasTrabDescAdiant_PDFunc As UAUADODB.Field

			Public Property DiasTrabDescRescisao_PDFunc() As UAUADODB.Field
				Get
					Return Me._DiasTrabDescRescisao_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._DiasTrabDescRescisao_PDFunc = value
				End Set
			End Property
			Private _DiasTrabDescRescisao_PDFunc As UAUADODB.Field

			Public Property CapEstorno_PDFunc() As UAUADODB.Field
				Get
					Return Me._CapEstorno_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CapEstorno_PDFunc = value
				End Set
			End Property
			Private _CapEstorno_PDFunc As UAUADODB.Field

			''' <summary>
			''' Plain storage for the Observacao_PDFunc field, replaced on each assignment.
			''' </summary>
			Public Property Observacao_PDFunc() As UAUADODB.Field
				Get
					Return Me._Observacao_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Observacao_PDFunc = value
				End Set
			End Property
			Private _Observacao_PDFunc As UAUADODB.Field

			Public Property CodEmp_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodEmp_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodEmp_PDFunc = value
				End Set
			End Property
			Private _CodEmp_PDFunc As UAUADODB.Field

			Public Property CodEventoPonto_PDFunc() As UAUADODB.Field
				Get
					Return Me._CodEventoPonto_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._CodEventoPonto_PDFunc = value
				End Set
			End Property
			Private _CodEventoPonto_PDFunc As UAUADODB.Field

			Public Property Natureza_PDFunc() As UAUADODB.Field
				Get
					Return Me._Natureza_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Natureza_PDFunc = value
				End Set
			End Property
			Private _Natureza_PDFunc As UAUADODB.Field

			Public Property Alocacao_PDFunc() As UAUADODB.Field
				Get
					Return Me._Alocacao_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._Alocacao_PDFunc = value
				End Set
			End Property
			Private _Alocacao_PDFunc As UAUADODB.Field

			Public Property AlocacaoDiasTrabDesc_PDFunc() As UAUADODB.Field
				Get
					Return Me._AlocacaoDiasTrabDesc_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._AlocacaoDiasTrabDesc_PDFunc = value
				End Set
			End Property
			Private _AlocacaoDiasTrabDesc_PDFunc As UAUADODB.Field

			''' <summary>
			''' Last MyFields property; like the rest it returns the stored Field or Nothing if none
			''' was assigned.
			''' </summary>
			Public Property IncImp_PDFunc() As UAUADODB.Field
				Get
					Return Me._IncImp_PDFunc
				End Get
				Set(ByVal value As UAUADODB.Field)			
					Me._IncImp_PDFunc = value
				End Set
			End Property
			Private _IncImp_PDFunc As UAUADODB.Field

		End Class
	#End Region	

End Class
#End If
