Imports Talledex.UAU.DAL

Partial Public MustInherit Class _CapacitacaoRH
	Inherits SqlClientEntity

#Region " Campos "

	'' <summary>
	'' Auxilia no gerenciamento de acesso a propriedades.
	'' </summary>
	Partial Private Class MyFields

		''' <summary>
		''' Armazena a referência do campo <c>Num_CapRH</c>.
		''' </summary>
		Public Property Num_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodPes_CapRH</c>.
		''' </summary>
		Public Property CodPes_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DtAdimissao_CapRH</c>.
		''' </summary>
		Public Property DtAdimissao_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DtDemissao_CapRH</c>.
		''' </summary>
		Public Property DtDemissao_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>MotivoDemi_CapRH</c>.
		''' </summary>
		Public Property MotivoDemi_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Curr_CapRH</c>.
		''' </summary>
		Public Property Curr_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Anexos_CapRH</c>.
		''' </summary>
		Public Property Anexos_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>PorcAdiant_CapRH</c>.
		''' </summary>
		Public Property PorcAdiant_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Adiant_CapRH</c>.
		''' </summary>
		Public Property Adiant_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Empresa_CapRH</c>.
		''' </summary>
		Public Property Empresa_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Obra_CapRH</c>.
		''' </summary>
		Public Property Obra_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodSitR_CapRH</c>.
		''' </summary>
		Public Property CodSitR_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodCTrab_CapRH</c>.
		''' </summary>
		Public Property CodCTrab_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodSitF_CapRH</c>.
		''' </summary>
		Public Property CodSitF_CapRH As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodPesSind_CapRh</c>.
		''' </summary>
		Public Property CodPesSind_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodRes_CapRh</c>.
		''' </summary>
		Public Property CodRes_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodVinc_CapRh</c>.
		''' </summary>
		Public Property CodVinc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodMov_CapRh</c>.
		''' </summary>
		Public Property CodMov_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CodCargo_CapRh</c>.
		''' </summary>
		Public Property CodCargo_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>NumFunc_CapRh</c>.
		''' </summary>
		Public Property NumFunc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>MatFunc_CapRh</c>.
		''' </summary>
		Public Property MatFunc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>PisPasep_CapRh</c>.
		''' </summary>
		Public Property PisPasep_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>SerieCT_CapRh</c>.
		''' </summary>
		Public Property SerieCT_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>NacaoCT_CapRh</c>.
		''' </summary>
		Public Property NacaoCT_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>UfCt_CapRh</c>.
		''' </summary>
		Public Property UfCt_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ContSindical_CapRh</c>.
		''' </summary>
		Public Property ContSindical_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ContSindicalMes_CapRh</c>.
		''' </summary>
		Public Property ContSindicalMes_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ContInss_CapRh</c>.
		''' </summary>
		Public Property ContInss_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>OptFGTS_CapRh</c>.
		''' </summary>
		Public Property OptFGTS_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DataOpcFgts_CapRh</c>.
		''' </summary>
		Public Property DataOpcFgts_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DataRetFgts_CapRh</c>.
		''' </summary>
		Public Property DataRetFgts_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>TipoSal_CapRh</c>.
		''' </summary>
		Public Property TipoSal_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>HoraTrab_CapRh</c>.
		''' </summary>
		Public Property HoraTrab_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DataRescisao_CapRh</c>.
		''' </summary>
		Public Property DataRescisao_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>AdicAdiant_CapRh</c>.
		''' </summary>
		Public Property AdicAdiant_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>FeriasVenc_CapRh</c>.
		''' </summary>
		Public Property FeriasVenc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DepIrrf_CapRh</c>.
		''' </summary>
		Public Property DepIrrf_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DepSalFam_CapRh</c>.
		''' </summary>
		Public Property DepSalFam_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>HoraTrabSem_CapRh</c>.
		''' </summary>
		Public Property HoraTrabSem_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>BaseInss_Caprh</c>.
		''' </summary>
		Public Property BaseInss_Caprh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>RecInss_CapRh</c>.
		''' </summary>
		Public Property RecInss_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>BaseIrrf_CapRh</c>.
		''' </summary>
		Public Property BaseIrrf_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>RecIrrf_CapRh</c>.
		''' </summary>
		Public Property RecIrrf_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>VerbaFixa_CapRh</c>.
		''' </summary>
		Public Property VerbaFixa_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>Dependente_CapRh</c>.
		''' </summary>
		Public Property Dependente_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ArredAnt_CapRh</c>.
		''' </summary>
		Public Property ArredAnt_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>NumCartao_CapRh</c>.
		''' </summary>
		Public Property NumCartao_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>PorcAlim_CapRh</c>.
		''' </summary>
		Public Property PorcAlim_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CartaoPonto_CapRh</c>.
		''' </summary>
		Public Property CartaoPonto_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ValFgtsAc_CapRh</c>.
		''' </summary>
		Public Property ValFgtsAc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>TxConvencao_CapRh</c>.
		''' </summary>
		Public Property TxConvencao_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ValDecTercAc_CapRh</c>.
		''' </summary>
		Public Property ValDecTercAc_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ValSaldoDev_CapRh</c>.
		''' </summary>
		Public Property ValSaldoDev_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>QtdeFerias_CapRh</c>.
		''' </summary>
		Public Property QtdeFerias_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>NumCracha_CapRh</c>.
		''' </summary>
		Public Property NumCracha_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DataFerias_CapRh</c>.
		''' </summary>
		Public Property DataFerias_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ValeRef_CapRh</c>.
		''' </summary>
		Public Property ValeRef_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>DataRetLic_CapRh</c>.
		''' </summary>
		Public Property DataRetLic_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>SegVida_CapRh</c>.
		''' </summary>
		Public Property SegVida_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>ValeTransp_CapRh</c>.
		''' </summary>
		Public Property ValeTransp_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>LivroReg_CapRh</c>.
		''' </summary>
		Public Property LivroReg_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>FolhaReg_CapRh</c>.
		''' </summary>
		Public Property FolhaReg_CapRh As UAUADODB.Field

		''' <summary>
		''' Armazena a referência do campo <c>CartTrab_CapRh</c>.
		''' </summary>
		Public Property CartTrab_CapRh As UAUADODB.Field

	End Class
#End Region
End Class
