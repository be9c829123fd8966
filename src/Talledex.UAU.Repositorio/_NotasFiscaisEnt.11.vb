' Builds aggregate parameters for this entity's named fields and registers them with the entity's
' query. A nested tear-off class is bound to one AggregateClause and exposes one property per
' field. Every read of one of its properties creates a new AggregateParameter and adds it to the
' query reached through the clause's entity. The AggregateClause properties sit in front of the
' tear-off and cache the parameter it returns in a per-field variable, so repeated reads register
' only once. AggregateClauseReset empties all those caches and flushes the query's aggregate
' parameters, so later reads start registering afresh.
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions

Partial Public MustInherit Class _NotasFiscaisEnt
	Inherits SqlClientEntity

#Region "AggregateParameter TearOff's"

	Partial Public Class AggregateClause

		<ComVisible(False)> _
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' The clause passed here is the only route to the query, because every property below
			''' reads Me._clause._entity.Query. A clause of Nothing lets construction succeed but
			''' makes the first property read throw a NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		

			''' <summary>
			''' Each read constructs a new AggregateParameter and registers it, with no caching at
			''' this level. Reading Empresa_nfe twice calls AddAggregateParameter twice, with two
			''' distinct objects. The caching properties on AggregateClause avoid that by storing
			''' the first result.
			''' </summary>
			Public ReadOnly Property Empresa_nfe() As AggregateParameter
				Get
					' The name string and the Parameters member are written separately in each
					' property, so renaming a field means changing both in step. A mismatch would
					' pair one field's name with another field's parameter.
					Dim where As AggregateParameter = New AggregateParameter("Empresa_nfe", Parameters.Empresa_nfe)
					' Registration is a side effect of the getter itself and happens before the
					' value is returned. Merely evaluating the property, including in a debugger
					' watch window, adds a parameter to the query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller gets the very reference that was registered. AggregateParameter
					' is a reference type, as the Is Nothing tests on AggregateClause require, so
					' changes made to the returned object are seen on the registered object as
					' well.
					Return where
				End Get
			End Property

			''' <summary>
			''' Every property in this class follows the same three steps: build, register, return.
			''' They differ only in the name string and the Parameters member.
			''' </summary>
			Public ReadOnly Property Serie_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Serie_nfe", Parameters.Serie_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPes_nfe", Parameters.CodPes_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Especie_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Especie_nfe", Parameters.Especie_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfAux_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumNfAux_nfe", Parameters.NumNfAux_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usuario_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Usuario_nfe", Parameters.Usuario_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tipo_nfe", Parameters.Tipo_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IESubst_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IESubst_nfe", Parameters.IESubst_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Nothing here depends on the field's data type. DataEmis_nfe is built exactly like
			''' every other field, so any type-specific handling lives in AggregateParameter or in
			''' Parameters.DataEmis_nfe.
			''' </summary>
			Public ReadOnly Property DataEmis_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataEmis_nfe", Parameters.DataEmis_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataSaiEnt_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataSaiEnt_nfe", Parameters.DataSaiEnt_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PracaPgto_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PracaPgto_nfe", Parameters.PracaPgto_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfPgto_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UfPgto_nfe", Parameters.UfPgto_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' When several tear-off properties are read one after another, each read issues its
			''' own AddAggregateParameter call, in the order the reads happen.
			''' </summary>
			Public ReadOnly Property ValorTotNota_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ValorTotNota_nfe", Parameters.ValorTotNota_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UFNf_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UFNf_nfe", Parameters.UFNf_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obs_nfe", Parameters.Obs_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Status_nfe", Parameters.Status_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServAux_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodServAux_nfe", Parameters.CodServAux_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCad_nfe", Parameters.DataCad_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCadStatus_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrCadStatus_nfe", Parameters.UsrCadStatus_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCadStatus_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataCadStatus_nfe", Parameters.DataCadStatus_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaEscr_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpresaEscr_nfe", Parameters.EmpresaEscr_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' No check for an existing registration is made. The query may already hold a Num_nfe
			''' parameter from an earlier read, and it still gets another.
			''' </summary>
			Public ReadOnly Property Num_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Num_nfe", Parameters.Num_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieAux_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EspecieAux_nfe", Parameters.EspecieAux_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SerieAux_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SerieAux_nfe", Parameters.SerieAux_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMnf_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumMnf_nfe", Parameters.NumMnf_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NfEletronica_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NfEletronica_nfe", Parameters.NfEletronica_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NaturezaOperacaoAux_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NaturezaOperacaoAux_nfe", Parameters.NaturezaOperacaoAux_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OptanteSimplesNacional_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("OptanteSimplesNacional_nfe", Parameters.OptanteSimplesNacional_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SPEDPisCofins_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SPEDPisCofins_nfe", Parameters.SPEDPisCofins_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraRelAdm_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraRelAdm_nfe", Parameters.ObraRelAdm_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumRelAdm_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumRelAdm_nfe", Parameters.NumRelAdm_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Suppose ChaveNFe_nfe is read once to configure it and once more to inspect it. Two
			''' ChaveNFe_nfe parameters are then registered, and the second is unconfigured. Callers
			''' that need a single parameter must keep the first reference returned.
			''' </summary>
			Public ReadOnly Property ChaveNFe_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChaveNFe_nfe", Parameters.ChaveNFe_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCid_nfe", Parameters.NumCid_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClasseConsumo_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ClasseConsumo_nfe", Parameters.ClasseConsumo_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLigacao_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoLigacao_nfe", Parameters.TipoLigacao_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoTensao_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("GrupoTensao_nfe", Parameters.GrupoTensao_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAssinante_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoAssinante_nfe", Parameters.TipoAssinante_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Anexos_nfe", Parameters.Anexos_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NFePropria_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NFePropria_nfe", Parameters.NFePropria_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNfle_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumNfle_nfe", Parameters.NumNfle_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodFisc_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodFisc_nfe", Parameters.CodFisc_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCsf_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumCsf_nfe", Parameters.NumCsf_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumApd_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumApd_nfe", Parameters.NumApd_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EnviarSPEDReinf_nfe", Parameters.EnviarSPEDReinf_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoTtsr_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoTtsr_nfe", Parameters.CodigoTtsr_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_nfe", Parameters.Obra_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoContribuinteICMS_nfe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoContribuinteICMS_nfe", Parameters.TipoContribuinteICMS_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTributacaoMunicipio_nfe() As AggregateParameter
				Get
					' The last tear-off property. Any field added later needs a property of this
					' same shape before a caching property on AggregateClause can delegate to it.
					Dim where As AggregateParameter = New AggregateParameter("CodTributacaoMunicipio_nfe", Parameters.CodTributacaoMunicipio_nfe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Private and assigned only in the constructor, so a tear-off stays tied for its whole
			''' life to the clause it was created with, and through that clause to the clause's
			''' entity.
			''' </summary>
			Private _clause as AggregateClause
		End Class


		''' <summary>
		''' A cached wrapper around TearOff.TipoLigacao_nfe. The first read finds _TipoLigacao_nfe_W
		''' empty, goes through TearOff, whose properties register a parameter, and stores the
		''' result. Later reads return the stored object without registering again. Trace: three
		''' reads give one AddAggregateParameter call and three identical references. After
		''' AggregateClauseReset the variable is Nothing again, so a fourth read registers a new
		''' parameter.
		''' </summary>
		Public ReadOnly Property TipoLigacao_nfe() As AggregateParameter 
			Get
				' Nothing is the sole marker of "not yet built", so setting the variable to
				' Nothing is how AggregateClauseReset forces a rebuild.
				If _TipoLigacao_nfe_W Is Nothing Then
					_TipoLigacao_nfe_W = TearOff.TipoLigacao_nfe
				End If
				Return _TipoLigacao_nfe_W
			End Get
		End Property

		''' <summary>
		''' Same read-through cache as TipoLigacao_nfe, applied to GrupoTensao_nfe. Only the first
		''' read after construction or reset touches the query.
		''' </summary>
		Public ReadOnly Property GrupoTensao_nfe() As AggregateParameter 
			Get
				If _GrupoTensao_nfe_W Is Nothing Then
					_GrupoTensao_nfe_W = TearOff.GrupoTensao_nfe
				End If
				Return _GrupoTensao_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoAssinante_nfe() As AggregateParameter 
			Get
				If _TipoAssinante_nfe_W Is Nothing Then
					_TipoAssinante_nfe_W = TearOff.TipoAssinante_nfe
				End If
				Return _TipoAssinante_nfe_W
			End Get
		End Property

		''' <summary>
		''' Once cached, Anexos_nfe is no longer affected by later reads of TearOff.Anexos_nfe.
		''' Those reads still register their own separate parameters, while this property keeps
		''' returning the first one.
		''' </summary>
		Public ReadOnly Property Anexos_nfe() As AggregateParameter 
			Get
				If _Anexos_nfe_W Is Nothing Then
					_Anexos_nfe_W = TearOff.Anexos_nfe
				End If
				Return _Anexos_nfe_W
			End Get
		End Property

		Public ReadOnly Property NFePropria_nfe() As AggregateParameter 
			Get
				If _NFePropria_nfe_W Is Nothing Then
					_NFePropria_nfe_W = TearOff.NFePropria_nfe
				End If
				Return _NFePropria_nfe_W
			End Get
		End Property

		''' <summary>
		''' The cached variable and the registered parameter are one and the same object, so this
		''' property always returns exactly what the query received on the first read.
		''' </summary>
		Public ReadOnly Property NumNfle_nfe() As AggregateParameter 
			Get
				If _NumNfle_nfe_W Is Nothing Then
					_NumNfle_nfe_W = TearOff.NumNfle_nfe
				End If
				Return _NumNfle_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodFisc_nfe() As AggregateParameter 
			Get
				If _CodFisc_nfe_W Is Nothing Then
					_CodFisc_nfe_W = TearOff.CodFisc_nfe
				End If
				Return _CodFisc_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumCsf_nfe() As AggregateParameter 
			Get
				If _NumCsf_nfe_W Is Nothing Then
					_NumCsf_nfe_W = TearOff.NumCsf_nfe
				End If
				Return _NumCsf_nfe_W
			End Get
		End Property

		Public ReadOnly Property NumApd_nfe() As AggregateParameter 
			Get
				If _NumApd_nfe_W Is Nothing Then
					_NumApd_nfe_W = TearOff.NumApd_nfe
				End If
				Return _NumApd_nfe_W
			End Get
		End Property

		''' <summary>
		''' Because the cache hands back one shared object, settings applied to EnviarSPEDReinf_nfe
		''' through one read are visible on every later read until the next reset.
		''' </summary>
		Public ReadOnly Property EnviarSPEDReinf_nfe() As AggregateParameter 
			Get
				If _EnviarSPEDReinf_nfe_W Is Nothing Then
					_EnviarSPEDReinf_nfe_W = TearOff.EnviarSPEDReinf_nfe
				End If
				Return _EnviarSPEDReinf_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTtsr_nfe() As AggregateParameter 
			Get
				If _CodigoTtsr_nfe_W Is Nothing Then
					_CodigoTtsr_nfe_W = TearOff.CodigoTtsr_nfe
				End If
				Return _CodigoTtsr_nfe_W
			End Get
		End Property

		''' <summary>
		''' Reading Obra_nfe here and then reading TearOff.Obra_nfe directly leaves two Obra_nfe
		''' parameters in the query, and only the first of them is cached.
		''' </summary>
		Public ReadOnly Property Obra_nfe() As AggregateParameter 
			Get
				If _Obra_nfe_W Is Nothing Then
					_Obra_nfe_W = TearOff.Obra_nfe
				End If
				Return _Obra_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoContribuinteICMS_nfe() As AggregateParameter 
			Get
				If _TipoContribuinteICMS_nfe_W Is Nothing Then
					_TipoContribuinteICMS_nfe_W = TearOff.TipoContribuinteICMS_nfe
				End If
				Return _TipoContribuinteICMS_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodTributacaoMunicipio_nfe() As AggregateParameter 
			Get
				If _CodTributacaoMunicipio_nfe_W Is Nothing Then
					_CodTributacaoMunicipio_nfe_W = TearOff.CodTributacaoMunicipio_nfe
				End If
				Return _CodTributacaoMunicipio_nfe_W
			End Get
		End Property

		''' <summary>
		''' CEIObra_nfe and the properties after it use the same read-through cache. Each of their
		''' variables is also cleared by AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property CEIObra_nfe() As AggregateParameter 
			Get
				If _CEIObra_nfe_W Is Nothing Then
					_CEIObra_nfe_W = TearOff.CEIObra_nfe
				End If
				Return _CEIObra_nfe_W
			End Get
		End Property

		Public ReadOnly Property Origem_nfe() As AggregateParameter 
			Get
				If _Origem_nfe_W Is Nothing Then
					_Origem_nfe_W = TearOff.Origem_nfe
				End If
				Return _Origem_nfe_W
			End Get
		End Property

		''' <summary>
		''' Each field is cached independently. Reading RatearImpostosRetidos_nfe registers only
		''' that field and leaves every other cached variable untouched.
		''' </summary>
		Public ReadOnly Property RatearImpostosRetidos_nfe() As AggregateParameter 
			Get
				If _RatearImpostosRetidos_nfe_W Is Nothing Then
					_RatearImpostosRetidos_nfe_W = TearOff.RatearImpostosRetidos_nfe
				End If
				Return _RatearImpostosRetidos_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoTnrr_nfe() As AggregateParameter 
			Get
				If _CodigoTnrr_nfe_W Is Nothing Then
					_CodigoTnrr_nfe_W = TearOff.CodigoTnrr_nfe
				End If
				Return _CodigoTnrr_nfe_W
			End Get
		End Property

		''' <summary>
		''' A reference to PgtoPremiacaoREINF_nfe kept from before AggregateClauseReset differs from
		''' the one a new read returns afterwards. The new one is the parameter registered after the
		''' flush.
		''' </summary>
		Public ReadOnly Property PgtoPremiacaoREINF_nfe() As AggregateParameter 
			Get
				If _PgtoPremiacaoREINF_nfe_W Is Nothing Then
					_PgtoPremiacaoREINF_nfe_W = TearOff.PgtoPremiacaoREINF_nfe
				End If
				Return _PgtoPremiacaoREINF_nfe_W
			End Get
		End Property

		Public ReadOnly Property DataSorteioREINF_nfe() As AggregateParameter 
			Get
				If _DataSorteioREINF_nfe_W Is Nothing Then
					_DataSorteioREINF_nfe_W = TearOff.DataSorteioREINF_nfe
				End If
				Return _DataSorteioREINF_nfe_W
			End Get
		End Property

		Public ReadOnly Property ValorPremioREINF_nfe() As AggregateParameter 
			Get
				If _ValorPremioREINF_nfe_W Is Nothing Then
					_ValorPremioREINF_nfe_W = TearOff.ValorPremioREINF_nfe
				End If
				Return _ValorPremioREINF_nfe_W
			End Get
		End Property

		Public ReadOnly Property CodigoNbs_nfe() As AggregateParameter 
			Get
				If _CodigoNbs_nfe_W Is Nothing Then
					_CodigoNbs_nfe_W = TearOff.CodigoNbs_nfe
				End If
				Return _CodigoNbs_nfe_W
			End Get
		End Property

		''' <summary>
		''' The first read of FinalidadeNFe_nfe decides which object every later read receives until
		''' the clause is reset.
		''' </summary>
		Public ReadOnly Property FinalidadeNFe_nfe() As AggregateParameter 
			Get
				If _FinalidadeNFe_nfe_W Is Nothing Then
					_FinalidadeNFe_nfe_W = TearOff.FinalidadeNFe_nfe
				End If
				Return _FinalidadeNFe_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoDebito_nfe() As AggregateParameter 
			Get
				If _TipoDebito_nfe_W Is Nothing Then
					_TipoDebito_nfe_W = TearOff.TipoDebito_nfe
				End If
				Return _TipoDebito_nfe_W
			End Get
		End Property

		Public ReadOnly Property TipoCredito_nfe() As AggregateParameter 
			Get
				If _TipoCredito_nfe_W Is Nothing Then
					_TipoCredito_nfe_W = TearOff.TipoCredito_nfe
				End If
				Return _TipoCredito_nfe_W
			End Get
		End Property

		Public ReadOnly Property STCBS_nfe() As AggregateParameter 
			Get
				If _STCBS_nfe_W Is Nothing Then
					_STCBS_nfe_W = TearOff.STCBS_nfe
				End If
				Return _STCBS_nfe_W
			End Get
		End Property

		''' <summary>
		''' NumSTCBS_nfe and STCBS_nfe have separate variables and separate parameters. Reading one
		''' never registers or caches the other.
		''' </summary>
		Public ReadOnly Property NumSTCBS_nfe() As AggregateParameter 
			Get
				If _NumSTCBS_nfe_W Is Nothing Then
					_NumSTCBS_nfe_W = TearOff.NumSTCBS_nfe
				End If
				Return _NumSTCBS_nfe_W
			End Get
		End Property

		Public ReadOnly Property ClassTribCBS_nfe() As AggregateParameter 
			Get
				If _ClassTribCBS_nfe_W Is Nothing Then
					_ClassTribCBS_nfe_W = TearOff.ClassTribCBS_nfe
				End If
				Return _ClassTribCBS_nfe_W
			End Get
		End Property

		''' <summary>
		''' This is the last caching property. Adding a field means adding a tear-off property, a
		''' property like this one with its own variable, and a matching line in
		''' AggregateClauseReset. Without that line, the new variable would keep its old parameter
		''' across resets.
		''' </summary>
		Public ReadOnly Property NumCTCBS_nfe() As AggregateParameter 
			Get
				If _NumCTCBS_nfe_W Is Nothing Then
					_NumCTCBS_nfe_W = TearOff.NumCTCBS_nfe
				End If
				Return _NumCTCBS_nfe_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its unused state. Every cached variable is set to Nothing first,
		''' so the next read of any caching property goes back through TearOff and registers a fresh
		''' parameter. Then the query's aggregate parameters are flushed. Example: read Obra_nfe,
		''' call reset, read Obra_nfe again. That makes two AddAggregateParameter calls with the
		''' flush between them, and the two reads return different objects.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Every variable read by the caching properties above, from TipoLigacao_nfe through
			' NumCTCBS_nfe, is cleared in this list. A variable left out would keep returning its
			' old parameter after a reset and would never be registered again.
			_Empresa_nfe_W = Nothing
			_Serie_nfe_W = Nothing
			_CodPes_nfe_W = Nothing
			_Especie_nfe_W = Nothing
			_NumNfAux_nfe_W = Nothing
			_Usuario_nfe_W = Nothing
			_Tipo_nfe_W = Nothing
			_IESubst_nfe_W = Nothing
			_DataEmis_nfe_W = Nothing
			_DataSaiEnt_nfe_W = Nothing
			_PracaPgto_nfe_W = Nothing
			_UfPgto_nfe_W = Nothing
			_ValorTotNota_nfe_W = Nothing
			_UFNf_nfe_W = Nothing
			_Obs_nfe_W = Nothing
			_Status_nfe_W = Nothing
			_CodServAux_nfe_W = Nothing
			_DataCad_nfe_W = Nothing
			_UsrCadStatus_nfe_W = Nothing
			_DataCadStatus_nfe_W = Nothing
			_EmpresaEscr_nfe_W = Nothing
			_Num_nfe_W = Nothing
			_EspecieAux_nfe_W = Nothing
			_SerieAux_nfe_W = Nothing
			_NumMnf_nfe_W = Nothing
			_NfEletronica_nfe_W = Nothing
			_NaturezaOperacaoAux_nfe_W = Nothing
			_OptanteSimplesNacional_nfe_W = Nothing
			_SPEDPisCofins_nfe_W = Nothing
			_ObraRelAdm_nfe_W = Nothing
			_NumRelAdm_nfe_W = Nothing
			_ChaveNFe_nfe_W = Nothing
			_NumCid_nfe_W = Nothing
			_ClasseConsumo_nfe_W = Nothing
			_TipoLigacao_nfe_W = Nothing
			_GrupoTensao_nfe_W = Nothing
			_TipoAssinante_nfe_W = Nothing
			_Anexos_nfe_W = Nothing
			_NFePropria_nfe_W = Nothing
			_NumNfle_nfe_W = Nothing
			_CodFisc_nfe_W = Nothing
			_NumCsf_nfe_W = Nothing
			_NumApd_nfe_W = Nothing
			_EnviarSPEDReinf_nfe_W = Nothing
			_CodigoTtsr_nfe_W = Nothing
			_Obra_nfe_W = Nothing
			_TipoContribuinteICMS_nfe_W = Nothing
			_CodTributacaoMunicipio_nfe_W = Nothing
			_CEIObra_nfe_W = Nothing
			_Origem_nfe_W = Nothing
			_RatearImpostosRetidos_nfe_W = Nothing
			_CodigoTnrr_nfe_W = Nothing
			_PgtoPremiacaoREINF_nfe_W = Nothing
			_DataSorteioREINF_nfe_W = Nothing
			_ValorPremioREINF_nfe_W = Nothing
			_CodigoNbs_nfe_W = Nothing
			_FinalidadeNFe_nfe_W = Nothing
			_TipoDebito_nfe_W = Nothing
			_TipoCredito_nfe_W = Nothing
			_STCBS_nfe_W = Nothing
			_NumSTCBS_nfe_W = Nothing
			_ClassTribCBS_nfe_W = Nothing
			_NumCTCBS_nfe_W = Nothing

			' The flush goes through the query of this clause's entity, which is the same query a
			' tear-off built on this clause adds to. The cached variables and the query's
			' aggregate parameters are therefore reset together, in a single call.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
	#End Region	

End Class
