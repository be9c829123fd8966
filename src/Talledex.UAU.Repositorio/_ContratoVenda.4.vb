' Exposes column accessors and query filters for a sale-contract entity whose columns are
' UAUADODB.Field objects. MyFields wraps each Field in a get/set property over a matching backing
' field. WhereClause hands out one WhereParameter per column and caches it. It builds each one
' through TearOffWhereParameter, which creates the parameter with an Equal operand and registers
' it with the owning entity's Query against its QuerySource. Reading a WhereClause property
' therefore adds a filter as a side effect. WhereClauseReset must run to drop both the cached
' parameters and the query's registered ones before a new filter is built.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContratoVenda
	Inherits SqlClientEntity

	Partial Private Class MyFields

		''' <summary>
		''' Each MyFields property passes straight through to its backing field with no check.
		''' Assigning Nothing stores Nothing, and the next read returns Nothing.
		''' </summary>
		Public Property ReferEntrega_conv() As UAUADODB.Field
			Get
				Return _ReferEntrega_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ReferEntrega_conv = value
			End Set
		End Property

		Public Property Situacao_conv() As UAUADODB.Field
			Get
				Return _Situacao_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Situacao_conv = value
			End Set
		End Property

		Public Property DataAssinatura_conv() As UAUADODB.Field
			Get
				Return _DataAssinatura_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataAssinatura_conv = value
			End Set
		End Property

		Public Property DataVencimento_conv() As UAUADODB.Field
			Get
				Return _DataVencimento_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataVencimento_conv = value
			End Set
		End Property

		Public Property DataIniObra_conv() As UAUADODB.Field
			Get
				Return _DataIniObra_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataIniObra_conv = value
			End Set
		End Property

		Public Property DataPrestConta_conv() As UAUADODB.Field
			Get
				Return _DataPrestConta_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataPrestConta_conv = value
			End Set
		End Property

		Public Property PrazoProrrog_conv() As UAUADODB.Field
			Get
				Return _PrazoProrrog_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PrazoProrrog_conv = value
			End Set
		End Property

		Public Property NumCm_conv() As UAUADODB.Field
			Get
				Return _NumCm_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCm_conv = value
			End Set
		End Property

		Public Property NumContrOrgao_conv() As UAUADODB.Field
			Get
				Return _NumContrOrgao_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumContrOrgao_conv = value
			End Set
		End Property

		''' <summary>
		''' The capital C in CodPesProp_Conv is used the same way here, in the WhereClause property
		''' and in its cache field, so any rename must change all of them together.
		''' </summary>
		Public Property CodPesProp_Conv() As UAUADODB.Field
			Get
				Return _CodPesProp_Conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodPesProp_Conv = value
			End Set
		End Property

		Public Property StatusPrestConta_conv() As UAUADODB.Field
			Get
				Return _StatusPrestConta_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StatusPrestConta_conv = value
			End Set
		End Property

		Public Property AdmCarteira_conv() As UAUADODB.Field
			Get
				Return _AdmCarteira_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AdmCarteira_conv = value
			End Set
		End Property

		Public Property OcultarCustasAdm_conv() As UAUADODB.Field
			Get
				Return _OcultarCustasAdm_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_OcultarCustasAdm_conv = value
			End Set
		End Property

		Public Property NumPcb_conv() As UAUADODB.Field
			Get
				Return _NumPcb_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumPcb_conv = value
			End Set
		End Property

		Public Property CategMovFin_conv() As UAUADODB.Field
			Get
				Return _CategMovFin_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CategMovFin_conv = value
			End Set
		End Property

		Public Property DataIniMed_conv() As UAUADODB.Field
			Get
				Return _DataIniMed_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataIniMed_conv = value
			End Set
		End Property

		Public Property NumMed_conv() As UAUADODB.Field
			Get
				Return _NumMed_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumMed_conv = value
			End Set
		End Property

		Public Property NumParc_conv() As UAUADODB.Field
			Get
				Return _NumParc_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumParc_conv = value
			End Set
		End Property

		Public Property FreqMed_conv() As UAUADODB.Field
			Get
				Return _FreqMed_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FreqMed_conv = value
			End Set
		End Property

		Public Property FreqParc_conv() As UAUADODB.Field
			Get
				Return _FreqParc_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FreqParc_conv = value
			End Set
		End Property

		Public Property FreqPrimeiraParc_conv() As UAUADODB.Field
			Get
				Return _FreqPrimeiraParc_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_FreqPrimeiraParc_conv = value
			End Set
		End Property

		Public Property UtilizarCodServicoFiscal_conv() As UAUADODB.Field
			Get
				Return _UtilizarCodServicoFiscal_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UtilizarCodServicoFiscal_conv = value
			End Set
		End Property

		''' <summary>
		''' Like the other setters, this one replaces the Field reference held in
		''' _MunicipioPorAcomp_conv; it does not change the contents of the Field it previously
		''' held.
		''' </summary>
		Public Property MunicipioPorAcomp_conv() As UAUADODB.Field
			Get
				Return _MunicipioPorAcomp_conv
			End Get
			Set(ByVal value As UAUADODB.Field)
				_MunicipioPorAcomp_conv = value
			End Set
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause
		''' <summary>
		''' Each _X_W field caches the WhereParameter for one column. Nothing means no parameter for
		''' that column has been requested since construction or since the last WhereClauseReset.
		''' </summary>
		Private _Empresa_conv_W As WhereParameter = Nothing
		Private _Obra_conv_W As WhereParameter = Nothing
		Private _NumContrato_conv_W As WhereParameter = Nothing
		Private _UsrCad_conv_W As WhereParameter = Nothing
		Private _CodCli_conv_W As WhereParameter = Nothing
		Private _DataCad_conv_W As WhereParameter = Nothing
		Private _DataInicio_conv_W As WhereParameter = Nothing
		Private _DataFim_conv_W As WhereParameter = Nothing
		Private _CodTipoCon_conv_W As WhereParameter = Nothing
		Private _CodTipoEst_conv_W As WhereParameter = Nothing
		Private _Anexos_conv_W As WhereParameter = Nothing
		Private _Status_conv_W As WhereParameter = Nothing
		Private _Objeto_conv_W As WhereParameter = Nothing
		Private _Obs_conv_W As WhereParameter = Nothing
		Private _EnderEntrega_conv_W As WhereParameter = Nothing
		Private _SetorEntrega_conv_W As WhereParameter = Nothing
		Private _CidadeEntrega_conv_W As WhereParameter = Nothing
		Private _UfEntrega_conv_W As WhereParameter = Nothing
		Private _CepEntrega_conv_W As WhereParameter = Nothing
		Private _ReferEntrega_conv_W As WhereParameter = Nothing
		Private _Situacao_conv_W As WhereParameter = Nothing
		Private _DataAssinatura_conv_W As WhereParameter = Nothing
		Private _DataVencimento_conv_W As WhereParameter = Nothing
		Private _DataIniObra_conv_W As WhereParameter = Nothing
		Private _DataPrestConta_conv_W As WhereParameter = Nothing
		Private _PrazoProrrog_conv_W As WhereParameter = Nothing
		Private _NumCm_conv_W As WhereParameter = Nothing
		Private _NumContrOrgao_conv_W As WhereParameter = Nothing
		Private _CodPesProp_Conv_W As WhereParameter = Nothing
		Private _StatusPrestConta_conv_W As WhereParameter = Nothing
		Private _AdmCarteira_conv_W As WhereParameter = Nothing
		Private _OcultarCustasAdm_conv_W As WhereParameter = Nothing
		Private _NumPcb_conv_W As WhereParameter = Nothing
		Private _CategMovFin_conv_W As WhereParameter = Nothing
		Private _DataIniMed_conv_W As WhereParameter = Nothing
		Private _NumMed_conv_W As WhereParameter = Nothing
		Private _NumParc_conv_W As WhereParameter = Nothing
		Private _FreqMed_conv_W As WhereParameter = Nothing
		Private _FreqParc_conv_W As WhereParameter = Nothing
		Private _FreqPrimeiraParc_conv_W As WhereParameter = Nothing
		Private _UtilizarCodServicoFiscal_conv_W As WhereParameter = Nothing
		Private _MunicipioPorAcomp_conv_W As WhereParameter = Nothing

		''' <summary>
		''' _entity is the entity whose Query receives every parameter registered through TearOff.
		''' TearOffWhereParameter reads it directly through its _clause reference.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' _tearOff is created on first use and reused for the life of the clause. WhereClauseReset
		''' leaves it in place because it holds no per-query state of its own.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Only stores the owning entity and does not touch its query, so no filter exists until a
		''' column property is read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Lazily creates the single TearOffWhereParameter bound to this clause. Each column
		''' property below calls through it the first time its cache is empty.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read builds and registers a parameter through TearOff, and later reads return
		''' the cached one. Reading Empresa_conv twice therefore puts one Empresa_conv parameter in
		''' the query, not two.
		''' </summary>
		Public ReadOnly Property Empresa_conv() As WhereParameter
			Get
				If _Empresa_conv_W Is Nothing Then
					_Empresa_conv_W = TearOff.Empresa_conv
				End If
				Return _Empresa_conv_W
			End Get
		End Property

		''' <summary>
		''' Uses the same lazy pattern as Empresa_conv. A caller that reads Obra_conv only to
		''' inspect it still registers an Obra_conv parameter with the query.
		''' </summary>
		Public ReadOnly Property Obra_conv() As WhereParameter
			Get
				If _Obra_conv_W Is Nothing Then
					_Obra_conv_W = TearOff.Obra_conv
				End If
				Return _Obra_conv_W
			End Get
		End Property

		''' <summary>
		''' The cache makes this getter idempotent only until WhereClauseReset. After a reset, the
		''' next read registers a brand-new NumContrato_conv parameter.
		''' </summary>
		Public ReadOnly Property NumContrato_conv() As WhereParameter
			Get
				If _NumContrato_conv_W Is Nothing Then
					_NumContrato_conv_W = TearOff.NumContrato_conv
				End If
				Return _NumContrato_conv_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_conv() As WhereParameter
			Get
				If _UsrCad_conv_W Is Nothing Then
					_UsrCad_conv_W = TearOff.UsrCad_conv
				End If
				Return _UsrCad_conv_W
			End Get
		End Property

		Public ReadOnly Property CodCli_conv() As WhereParameter
			Get
				If _CodCli_conv_W Is Nothing Then
					_CodCli_conv_W = TearOff.CodCli_conv
				End If
				Return _CodCli_conv_W
			End Get
		End Property

		Public ReadOnly Property DataCad_conv() As WhereParameter
			Get
				If _DataCad_conv_W Is Nothing Then
					_DataCad_conv_W = TearOff.DataCad_conv
				End If
				Return _DataCad_conv_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_conv() As WhereParameter
			Get
				If _DataInicio_conv_W Is Nothing Then
					_DataInicio_conv_W = TearOff.DataInicio_conv
				End If
				Return _DataInicio_conv_W
			End Get
		End Property

		Public ReadOnly Property DataFim_conv() As WhereParameter
			Get
				If _DataFim_conv_W Is Nothing Then
					_DataFim_conv_W = TearOff.DataFim_conv
				End If
				Return _DataFim_conv_W
			End Get
		End Property

		Public ReadOnly Property CodTipoCon_conv() As WhereParameter
			Get
				If _CodTipoCon_conv_W Is Nothing Then
					_CodTipoCon_conv_W = TearOff.CodTipoCon_conv
				End If
				Return _CodTipoCon_conv_W
			End Get
		End Property

		Public ReadOnly Property CodTipoEst_conv() As WhereParameter
			Get
				If _CodTipoEst_conv_W Is Nothing Then
					_CodTipoEst_conv_W = TearOff.CodTipoEst_conv
				End If
				Return _CodTipoEst_conv_W
			End Get
		End Property

		Public ReadOnly Property Anexos_conv() As WhereParameter
			Get
				If _Anexos_conv_W Is Nothing Then
					_Anexos_conv_W = TearOff.Anexos_conv
				End If
				Return _Anexos_conv_W
			End Get
		End Property

		''' <summary>
		''' Status_conv follows the same cache-then-TearOff path. Once cached, the returned object
		''' is the same instance held by the query, so later changes made to it through this
		''' property act on the registered parameter.
		''' </summary>
		Public ReadOnly Property Status_conv() As WhereParameter
			Get
				If _Status_conv_W Is Nothing Then
					_Status_conv_W = TearOff.Status_conv
				End If
				Return _Status_conv_W
			End Get
		End Property

		Public ReadOnly Property Objeto_conv() As WhereParameter
			Get
				If _Objeto_conv_W Is Nothing Then
					_Objeto_conv_W = TearOff.Objeto_conv
				End If
				Return _Objeto_conv_W
			End Get
		End Property

		Public ReadOnly Property Obs_conv() As WhereParameter
			Get
				If _Obs_conv_W Is Nothing Then
					_Obs_conv_W = TearOff.Obs_conv
				End If
				Return _Obs_conv_W
			End Get
		End Property

		Public ReadOnly Property EnderEntrega_conv() As WhereParameter
			Get
				If _EnderEntrega_conv_W Is Nothing Then
					_EnderEntrega_conv_W = TearOff.EnderEntrega_conv
				End If
				Return _EnderEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property SetorEntrega_conv() As WhereParameter
			Get
				If _SetorEntrega_conv_W Is Nothing Then
					_SetorEntrega_conv_W = TearOff.SetorEntrega_conv
				End If
				Return _SetorEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CidadeEntrega_conv() As WhereParameter
			Get
				If _CidadeEntrega_conv_W Is Nothing Then
					_CidadeEntrega_conv_W = TearOff.CidadeEntrega_conv
				End If
				Return _CidadeEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property UfEntrega_conv() As WhereParameter
			Get
				If _UfEntrega_conv_W Is Nothing Then
					_UfEntrega_conv_W = TearOff.UfEntrega_conv
				End If
				Return _UfEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property CepEntrega_conv() As WhereParameter
			Get
				If _CepEntrega_conv_W Is Nothing Then
					_CepEntrega_conv_W = TearOff.CepEntrega_conv
				End If
				Return _CepEntrega_conv_W
			End Get
		End Property

		Public ReadOnly Property ReferEntrega_conv() As WhereParameter
			Get
				If _ReferEntrega_conv_W Is Nothing Then
					_ReferEntrega_conv_W = TearOff.ReferEntrega_conv
				End If
				Return _ReferEntrega_conv_W
			End Get
		End Property

		''' <summary>
		''' A non-Nothing cache field short-circuits the TearOff call. This is the only thing
		''' preventing duplicate Situacao_conv registrations when the property is read several
		''' times.
		''' </summary>
		Public ReadOnly Property Situacao_conv() As WhereParameter
			Get
				If _Situacao_conv_W Is Nothing Then
					_Situacao_conv_W = TearOff.Situacao_conv
				End If
				Return _Situacao_conv_W
			End Get
		End Property

		Public ReadOnly Property DataAssinatura_conv() As WhereParameter
			Get
				If _DataAssinatura_conv_W Is Nothing Then
					_DataAssinatura_conv_W = TearOff.DataAssinatura_conv
				End If
				Return _DataAssinatura_conv_W
			End Get
		End Property

		Public ReadOnly Property DataVencimento_conv() As WhereParameter
			Get
				If _DataVencimento_conv_W Is Nothing Then
					_DataVencimento_conv_W = TearOff.DataVencimento_conv
				End If
				Return _DataVencimento_conv_W
			End Get
		End Property

		Public ReadOnly Property DataIniObra_conv() As WhereParameter
			Get
				If _DataIniObra_conv_W Is Nothing Then
					_DataIniObra_conv_W = TearOff.DataIniObra_conv
				End If
				Return _DataIniObra_conv_W
			End Get
		End Property

		Public ReadOnly Property DataPrestConta_conv() As WhereParameter
			Get
				If _DataPrestConta_conv_W Is Nothing Then
					_DataPrestConta_conv_W = TearOff.DataPrestConta_conv
				End If
				Return _DataPrestConta_conv_W
			End Get
		End Property

		Public ReadOnly Property PrazoProrrog_conv() As WhereParameter
			Get
				If _PrazoProrrog_conv_W Is Nothing Then
					_PrazoProrrog_conv_W = TearOff.PrazoProrrog_conv
				End If
				Return _PrazoProrrog_conv_W
			End Get
		End Property

		Public ReadOnly Property NumCm_conv() As WhereParameter
			Get
				If _NumCm_conv_W Is Nothing Then
					_NumCm_conv_W = TearOff.NumCm_conv
				End If
				Return _NumCm_conv_W
			End Get
		End Property

		Public ReadOnly Property NumContrOrgao_conv() As WhereParameter
			Get
				If _NumContrOrgao_conv_W Is Nothing Then
					_NumContrOrgao_conv_W = TearOff.NumContrOrgao_conv
				End If
				Return _NumContrOrgao_conv_W
			End Get
		End Property

		''' <summary>
		''' The name keeps the capital C of CodPesProp_Conv, and the cache field and TearOff member
		''' it reads use the same spelling.
		''' </summary>
		Public ReadOnly Property CodPesProp_Conv() As WhereParameter
			Get
				If _CodPesProp_Conv_W Is Nothing Then
					_CodPesProp_Conv_W = TearOff.CodPesProp_Conv
				End If
				Return _CodPesProp_Conv_W
			End Get
		End Property

		''' <summary>
		''' Like every property in WhereClause, this one exposes no setter. The only way to drop the
		''' cached parameter is WhereClauseReset, which clears all columns at once.
		''' </summary>
		Public ReadOnly Property StatusPrestConta_conv() As WhereParameter
			Get
				If _StatusPrestConta_conv_W Is Nothing Then
					_StatusPrestConta_conv_W = TearOff.StatusPrestConta_conv
				End If
				Return _StatusPrestConta_conv_W
			End Get
		End Property

		Public ReadOnly Property AdmCarteira_conv() As WhereParameter
			Get
				If _AdmCarteira_conv_W Is Nothing Then
					_AdmCarteira_conv_W = TearOff.AdmCarteira_conv
				End If
				Return _AdmCarteira_conv_W
			End Get
		End Property

		Public ReadOnly Property OcultarCustasAdm_conv() As WhereParameter
			Get
				If _OcultarCustasAdm_conv_W Is Nothing Then
					_OcultarCustasAdm_conv_W = TearOff.OcultarCustasAdm_conv
				End If
				Return _OcultarCustasAdm_conv_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_conv() As WhereParameter
			Get
				If _NumPcb_conv_W Is Nothing Then
					_NumPcb_conv_W = TearOff.NumPcb_conv
				End If
				Return _NumPcb_conv_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_conv() As WhereParameter
			Get
				If _CategMovFin_conv_W Is Nothing Then
					_CategMovFin_conv_W = TearOff.CategMovFin_conv
				End If
				Return _CategMovFin_conv_W
			End Get
		End Property

		Public ReadOnly Property DataIniMed_conv() As WhereParameter
			Get
				If _DataIniMed_conv_W Is Nothing Then
					_DataIniMed_conv_W = TearOff.DataIniMed_conv
				End If
				Return _DataIniMed_conv_W
			End Get
		End Property

		Public ReadOnly Property NumMed_conv() As WhereParameter
			Get
				If _NumMed_conv_W Is Nothing Then
					_NumMed_conv_W = TearOff.NumMed_conv
				End If
				Return _NumMed_conv_W
			End Get
		End Property

		''' <summary>
		''' Follows the same lazy pattern. Building a query that filters on NumParc_conv and
		''' FreqParc_conv registers exactly one parameter for each, in the order the properties are
		''' first read.
		''' </summary>
		Public ReadOnly Property NumParc_conv() As WhereParameter
			Get
				If _NumParc_conv_W Is Nothing Then
					_NumParc_conv_W = TearOff.NumParc_conv
				End If
				Return _NumParc_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqMed_conv() As WhereParameter
			Get
				If _FreqMed_conv_W Is Nothing Then
					_FreqMed_conv_W = TearOff.FreqMed_conv
				End If
				Return _FreqMed_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqParc_conv() As WhereParameter
			Get
				If _FreqParc_conv_W Is Nothing Then
					_FreqParc_conv_W = TearOff.FreqParc_conv
				End If
				Return _FreqParc_conv_W
			End Get
		End Property

		Public ReadOnly Property FreqPrimeiraParc_conv() As WhereParameter
			Get
				If _FreqPrimeiraParc_conv_W Is Nothing Then
					_FreqPrimeiraParc_conv_W = TearOff.FreqPrimeiraParc_conv
				End If
				Return _FreqPrimeiraParc_conv_W
			End Get
		End Property

		Public ReadOnly Property UtilizarCodServicoFiscal_conv() As WhereParameter
			Get
				If _UtilizarCodServicoFiscal_conv_W Is Nothing Then
					_UtilizarCodServicoFiscal_conv_W = TearOff.UtilizarCodServicoFiscal_conv
				End If
				Return _UtilizarCodServicoFiscal_conv_W
			End Get
		End Property

		''' <summary>
		''' MunicipioPorAcomp_conv completes the set of cached column filters. Its cache field is
		''' the last one cleared in WhereClauseReset.
		''' </summary>
		Public ReadOnly Property MunicipioPorAcomp_conv() As WhereParameter
			Get
				If _MunicipioPorAcomp_conv_W Is Nothing Then
					_MunicipioPorAcomp_conv_W = TearOff.MunicipioPorAcomp_conv
				End If
				Return _MunicipioPorAcomp_conv_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached parameter and then asks the query to flush its registered ones.
		''' Clearing the cache matters because a property whose field is still set returns that
		''' object without calling AddWhereParemeter again, so after a flush that object would not
		''' be re-added to the query.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_conv_W = Nothing
			_Obra_conv_W = Nothing
			_NumContrato_conv_W = Nothing
			_UsrCad_conv_W = Nothing
			_CodCli_conv_W = Nothing
			_DataCad_conv_W = Nothing
			_DataInicio_conv_W = Nothing
			_DataFim_conv_W = Nothing
			_CodTipoCon_conv_W = Nothing
			_CodTipoEst_conv_W = Nothing
			_Anexos_conv_W = Nothing
			_Status_conv_W = Nothing
			_Objeto_conv_W = Nothing
			_Obs_conv_W = Nothing
			_EnderEntrega_conv_W = Nothing
			_SetorEntrega_conv_W = Nothing
			_CidadeEntrega_conv_W = Nothing
			_UfEntrega_conv_W = Nothing
			_CepEntrega_conv_W = Nothing
			_ReferEntrega_conv_W = Nothing
			_Situacao_conv_W = Nothing
			_DataAssinatura_conv_W = Nothing
			_DataVencimento_conv_W = Nothing
			_DataIniObra_conv_W = Nothing
			_DataPrestConta_conv_W = Nothing
			_PrazoProrrog_conv_W = Nothing
			_NumCm_conv_W = Nothing
			_NumContrOrgao_conv_W = Nothing
			_CodPesProp_Conv_W = Nothing
			_StatusPrestConta_conv_W = Nothing
			_AdmCarteira_conv_W = Nothing
			_OcultarCustasAdm_conv_W = Nothing
			_NumPcb_conv_W = Nothing
			_CategMovFin_conv_W = Nothing
			_DataIniMed_conv_W = Nothing
			_NumMed_conv_W = Nothing
			_NumParc_conv_W = Nothing
			_FreqMed_conv_W = Nothing
			_FreqParc_conv_W = Nothing
			_FreqPrimeiraParc_conv_W = Nothing
			_UtilizarCodServicoFiscal_conv_W = Nothing
			_MunicipioPorAcomp_conv_W = Nothing

			' Runs after all cache fields are cleared. The next property read then creates a fresh
			' parameter and registers it, while _tearOff is kept and reused.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter
			''' <summary>
			''' _clause gives access to the owning WhereClause's private _entity, which a nested
			''' class is allowed to read.
			''' </summary>
			Private _clause As WhereClause

			''' <summary>
			''' Binds this helper to one clause. WhereClause.TearOff creates only one per clause, so
			''' all parameters created here go to that clause's entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the WhereClause properties, every read here constructs and registers a new
			''' parameter. Reading TearOff.Empresa_conv twice leaves two separate Empresa_conv
			''' parameters in the query.
			''' </summary>
			Public ReadOnly Property Empresa_conv() As WhereParameter
				Get
					' The parameter is built from the column name string, the column's definition
					' from _ContratoVenda.Parameters and Equal as its starting operand.
					Dim e As WhereParameter = New WhereParameter("Empresa_conv", _ContratoVenda.Parameters.Empresa_conv, WhereParameter.Operand.Equal)
					' Registration happens before the parameter is returned, so the query holds it
					' even if the caller discards the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property Obra_conv() As WhereParameter
				Get
					' Same create-and-register step as Empresa_conv, against the same entity's
					' QuerySource.
					Dim e As WhereParameter = New WhereParameter("Obra_conv", _ContratoVenda.Parameters.Obra_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property NumContrato_conv() As WhereParameter
				Get
					' Each getter builds its own local e. No parameter is shared between TearOff
					' reads, and nothing here consults the WhereClause cache.
					Dim e As WhereParameter = New WhereParameter("NumContrato_conv", _ContratoVenda.Parameters.NumContrato_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property UsrCad_conv() As WhereParameter
				Get
					Dim e As WhereParameter = New WhereParameter("UsrCad_conv", _ContratoVenda.Parameters.UsrCad_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property CodCli_conv() As WhereParameter
				Get
					' Registers through AddWhereParemeter, spelled as the query member is named,
					' with the entity's current QuerySource passed each time rather than stored.
					Dim e As WhereParameter = New WhereParameter("CodCli_conv", _ContratoVenda.Parameters.CodCli_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property DataCad_conv() As WhereParameter
				Get
					' Date columns such as DataCad_conv also start with Equal. The getter does
					' nothing specific to the column type; only the Parameters entry differs.
					Dim e As WhereParameter = New WhereParameter("DataCad_conv", _ContratoVenda.Parameters.DataCad_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property DataInicio_conv() As WhereParameter
				Get
					Dim e As WhereParameter = New WhereParameter("DataInicio_conv", _ContratoVenda.Parameters.DataInicio_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property DataFim_conv() As WhereParameter
				Get
					' DataFim_conv goes through the same path as DataInicio_conv. Each read adds
					' its own parameter, so the two are separate entries in the query.
					Dim e As WhereParameter = New WhereParameter("DataFim_conv", _ContratoVenda.Parameters.DataFim_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property CodTipoCon_conv() As WhereParameter
				Get
					Dim e As WhereParameter = New WhereParameter("CodTipoCon_conv", _ContratoVenda.Parameters.CodTipoCon_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property

			Public ReadOnly Property CodTipoEst_conv() As WhereParameter
				Get
					' The WhereClause.CodTipoEst_conv cache wraps this getter, so only its first
					' read after construction or a reset reaches this line through that property.
					Dim e As WhereParameter = New WhereParameter("CodTipoEst_conv", _ContratoVenda.Parameters.CodTipoEst_conv, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, e)
					Return e
				End Get
			End Property
		End Class
	End Class
End Class
