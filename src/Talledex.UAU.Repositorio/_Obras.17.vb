' Adds columns of the _Obras entity to the entity's query as AggregateParameter objects, one per
' property read. The caching properties of AggregateClause ask TearOff for a parameter on the
' first read, keep it in a _W field and return that same object on later reads.
' TearOffAggregateParameter builds a new parameter and registers it on every read. Both paths
' write to the one query reached through the clause's _entity field, so the clause's cached fields
' and that query's aggregate parameters have to agree. AggregateClauseReset restores that
' agreement by clearing every cached field and then flushing the query's aggregate parameters.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Obras
	Inherits SqlClientEntity

#Region "Aggregate Clause"
	Partial Public Class AggregateClause

		''' <summary>
		''' Later reads return the same parameter that the first read added to the query. Settings
		''' made through this property between reads all land on that one query entry.
		''' </summary>
		Public ReadOnly Property ValidaFeriado_Obr() As AggregateParameter
			Get
				' A field stays Nothing until its property is first read, and the TearOff getter
				' both creates and registers a parameter. Caching its result means the column is
				' added to the query once per clause, however often the property is read. Reading
				' TearOff directly instead would add a new parameter on every access.
				If _ValidaFeriado_Obr_W Is Nothing Then
					' If the TearOff read throws, this assignment never runs and the field stays
					' Nothing. The next read of ValidaFeriado_Obr then starts again from the test
					' above.
					_ValidaFeriado_Obr_W = TearOff.ValidaFeriado_Obr
				End If
				' Stays the same instance until AggregateClauseReset sets the field back to
				' Nothing.
				Return _ValidaFeriado_Obr_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as ValidaFeriado_Obr. The _W field, the TearOff member and this
		''' property must all name the same column, because a mismatched pair would register one
		''' column while the caller thinks it is setting another.
		''' </summary>
		Public ReadOnly Property NumSet_obr() As AggregateParameter
			Get
				' Example: reading NumSet_obr three times before a reset calls TearOff.NumSet_obr
				' once and leaves one NumSet_obr entry on the query. The second and third reads
				' take the False branch here.
				If _NumSet_obr_W Is Nothing Then
					_NumSet_obr_W = TearOff.NumSet_obr
				End If
				Return _NumSet_obr_W
			End Get
		End Property

		''' <summary>
		''' Nothing checks the value TearOff returns. If it were Nothing, the test in this getter
		''' would stay true and every read would go back to TearOff.
		''' </summary>
		Public ReadOnly Property NumContEmpree_obr() As AggregateParameter
			Get
				If _NumContEmpree_obr_W Is Nothing Then
					_NumContEmpree_obr_W = TearOff.NumContEmpree_obr
				End If
				' AggregateParameter is a reference type, which the Is Nothing test already
				' requires, so this returns the stored object itself. Two callers reading
				' NumContEmpree_obr share one parameter and see each other's settings.
				Return _NumContEmpree_obr_W
			End Get
		End Property

		Public ReadOnly Property NumEmpree_obr() As AggregateParameter
			Get
				If _NumEmpree_obr_W Is Nothing Then
					' Each property has its own cache field. Reading NumEmpree_obr and
					' NumContEmpree_obr therefore registers two distinct columns, one entry each.
					_NumEmpree_obr_W = TearOff.NumEmpree_obr
				End If
				Return _NumEmpree_obr_W
			End Get
		End Property

		Public ReadOnly Property ReajusteAnual_obr() As AggregateParameter
			Get
				If _ReajusteAnual_obr_W Is Nothing Then
					_ReajusteAnual_obr_W = TearOff.ReajusteAnual_obr
				End If
				Return _ReajusteAnual_obr_W
			End Get
		End Property

		''' <summary>
		''' Parameters are created lazily, so a property that is never read adds nothing to the
		''' query. Only the columns a caller actually touches end up registered.
		''' </summary>
		Public ReadOnly Property DataLancamento_obr() As AggregateParameter
			Get
				If _DataLancamento_obr_W Is Nothing Then
					_DataLancamento_obr_W = TearOff.DataLancamento_obr
				End If
				Return _DataLancamento_obr_W
			End Get
		End Property

		Public ReadOnly Property NumCreci_obr() As AggregateParameter
			Get
				If _NumCreci_obr_W Is Nothing Then
					_NumCreci_obr_W = TearOff.NumCreci_obr
				End If
				Return _NumCreci_obr_W
			End Get
		End Property

		Public ReadOnly Property TipoCreci_obr() As AggregateParameter
			Get
				If _TipoCreci_obr_W Is Nothing Then
					_TipoCreci_obr_W = TearOff.TipoCreci_obr
				End If
				Return _TipoCreci_obr_W
			End Get
		End Property

		Public ReadOnly Property FimAnuncio_obr() As AggregateParameter
			Get
				If _FimAnuncio_obr_W Is Nothing Then
					_FimAnuncio_obr_W = TearOff.FimAnuncio_obr
				End If
				Return _FimAnuncio_obr_W
			End Get
		End Property

		Public ReadOnly Property DiaUtil_Obr() As AggregateParameter
			Get
				If _DiaUtil_Obr_W Is Nothing Then
					_DiaUtil_Obr_W = TearOff.DiaUtil_Obr
				End If
				Return _DiaUtil_Obr_W
			End Get
		End Property

		Public ReadOnly Property EmpresaIntermediadora_Obr() As AggregateParameter
			Get
				If _EmpresaIntermediadora_Obr_W Is Nothing Then
					_EmpresaIntermediadora_Obr_W = TearOff.EmpresaIntermediadora_Obr
				End If
				Return _EmpresaIntermediadora_Obr_W
			End Get
		End Property

		Public ReadOnly Property EmpSet_obr() As AggregateParameter
			Get
				If _EmpSet_obr_W Is Nothing Then
					_EmpSet_obr_W = TearOff.EmpSet_obr
				End If
				Return _EmpSet_obr_W
			End Get
		End Property

		Public ReadOnly Property CustoDesembolso_Obr() As AggregateParameter
			Get
				If _CustoDesembolso_Obr_W Is Nothing Then
					_CustoDesembolso_Obr_W = TearOff.CustoDesembolso_Obr
				End If
				Return _CustoDesembolso_Obr_W
			End Get
		End Property

		''' <summary>
		''' DDDFone_Obr, DDDFoneEntr_Obr, DDDFax_Obr and DDDFaxEnt_Obr each own a separate _W field.
		''' The similar names share no cache, and each field has its own line in
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property DDDFone_Obr() As AggregateParameter
			Get
				If _DDDFone_Obr_W Is Nothing Then
					_DDDFone_Obr_W = TearOff.DDDFone_Obr
				End If
				Return _DDDFone_Obr_W
			End Get
		End Property

		Public ReadOnly Property DDDFoneEntr_Obr() As AggregateParameter
			Get
				If _DDDFoneEntr_Obr_W Is Nothing Then
					_DDDFoneEntr_Obr_W = TearOff.DDDFoneEntr_Obr
				End If
				Return _DDDFoneEntr_Obr_W
			End Get
		End Property

		Public ReadOnly Property DDDFax_Obr() As AggregateParameter
			Get
				If _DDDFax_Obr_W Is Nothing Then
					_DDDFax_Obr_W = TearOff.DDDFax_Obr
				End If
				Return _DDDFax_Obr_W
			End Get
		End Property

		Public ReadOnly Property DDDFaxEnt_Obr() As AggregateParameter
			Get
				If _DDDFaxEnt_Obr_W Is Nothing Then
					_DDDFaxEnt_Obr_W = TearOff.DDDFaxEnt_Obr
				End If
				Return _DDDFaxEnt_Obr_W
			End Get
		End Property

		Public ReadOnly Property BoletoDetalhado_obr() As AggregateParameter
			Get
				If _BoletoDetalhado_obr_W Is Nothing Then
					_BoletoDetalhado_obr_W = TearOff.BoletoDetalhado_obr
				End If
				Return _BoletoDetalhado_obr_W
			End Get
		End Property

		Public ReadOnly Property PorcTxAdm_Obr() As AggregateParameter
			Get
				If _PorcTxAdm_Obr_W Is Nothing Then
					_PorcTxAdm_Obr_W = TearOff.PorcTxAdm_Obr
				End If
				Return _PorcTxAdm_Obr_W
			End Get
		End Property

		Public ReadOnly Property FecharMesAutomatico_obr() As AggregateParameter
			Get
				If _FecharMesAutomatico_obr_W Is Nothing Then
					_FecharMesAutomatico_obr_W = TearOff.FecharMesAutomatico_obr
				End If
				Return _FecharMesAutomatico_obr_W
			End Get
		End Property

		Public ReadOnly Property TipoCaucaoTxAdm_Obr() As AggregateParameter
			Get
				If _TipoCaucaoTxAdm_Obr_W Is Nothing Then
					_TipoCaucaoTxAdm_Obr_W = TearOff.TipoCaucaoTxAdm_Obr
				End If
				Return _TipoCaucaoTxAdm_Obr_W
			End Get
		End Property

		Public ReadOnly Property CaucaoTxAdm_Obr() As AggregateParameter
			Get
				If _CaucaoTxAdm_Obr_W Is Nothing Then
					_CaucaoTxAdm_Obr_W = TearOff.CaucaoTxAdm_Obr
				End If
				Return _CaucaoTxAdm_Obr_W
			End Get
		End Property

		Public ReadOnly Property ImpostosTxAdm_Obr() As AggregateParameter
			Get
				If _ImpostosTxAdm_Obr_W Is Nothing Then
					_ImpostosTxAdm_Obr_W = TearOff.ImpostosTxAdm_Obr
				End If
				Return _ImpostosTxAdm_Obr_W
			End Get
		End Property

		Public ReadOnly Property NumPcbObra_obr() As AggregateParameter
			Get
				If _NumPcbObra_obr_W Is Nothing Then
					_NumPcbObra_obr_W = TearOff.NumPcbObra_obr
				End If
				Return _NumPcbObra_obr_W
			End Get
		End Property

		Public ReadOnly Property NumPcbAdm_obr() As AggregateParameter
			Get
				If _NumPcbAdm_obr_W Is Nothing Then
					_NumPcbAdm_obr_W = TearOff.NumPcbAdm_obr
				End If
				Return _NumPcbAdm_obr_W
			End Get
		End Property

		Public ReadOnly Property NumPcbAvulso_obr() As AggregateParameter
			Get
				If _NumPcbAvulso_obr_W Is Nothing Then
					_NumPcbAvulso_obr_W = TearOff.NumPcbAvulso_obr
				End If
				Return _NumPcbAvulso_obr_W
			End Get
		End Property

		''' <summary>
		''' A caller that keeps this object across AggregateClauseReset still holds the old
		''' parameter, because clearing the field does not touch the caller's reference. The flush
		''' detaches that object from the query, while the property hands out a new one on its next
		''' read.
		''' </summary>
		Public ReadOnly Property AtInat_obr() As AggregateParameter
			Get
				If _AtInat_obr_W Is Nothing Then
					_AtInat_obr_W = TearOff.AtInat_obr
				End If
				Return _AtInat_obr_W
			End Get
		End Property

		Public ReadOnly Property TipoTxAdm_Obr() As AggregateParameter
			Get
				If _TipoTxAdm_Obr_W Is Nothing Then
					_TipoTxAdm_Obr_W = TearOff.TipoTxAdm_Obr
				End If
				Return _TipoTxAdm_Obr_W
			End Get
		End Property

		Public ReadOnly Property ApropriarCustoDtPgto_Obr() As AggregateParameter
			Get
				If _ApropriarCustoDtPgto_Obr_W Is Nothing Then
					_ApropriarCustoDtPgto_Obr_W = TearOff.ApropriarCustoDtPgto_Obr
				End If
				Return _ApropriarCustoDtPgto_Obr_W
			End Get
		End Property

		Public ReadOnly Property ProcessoPago_Obr() As AggregateParameter
			Get
				If _ProcessoPago_Obr_W Is Nothing Then
					_ProcessoPago_Obr_W = TearOff.ProcessoPago_Obr
				End If
				Return _ProcessoPago_Obr_W
			End Get
		End Property

		Public ReadOnly Property NumeroBancoBI_obr() As AggregateParameter
			Get
				If _NumeroBancoBI_obr_W Is Nothing Then
					_NumeroBancoBI_obr_W = TearOff.NumeroBancoBI_obr
				End If
				Return _NumeroBancoBI_obr_W
			End Get
		End Property

		Public ReadOnly Property ContaBi_obr() As AggregateParameter
			Get
				If _ContaBi_obr_W Is Nothing Then
					_ContaBi_obr_W = TearOff.ContaBi_obr
				End If
				Return _ContaBi_obr_W
			End Get
		End Property

		''' <summary>
		''' PorcTotPrecoUnit_Obr and PorcTotPrecoUnitReducao_Obr are separate columns with separate
		''' cache fields. Reading one does not fill the other's field.
		''' </summary>
		Public ReadOnly Property PorcTotPrecoUnit_Obr() As AggregateParameter
			Get
				If _PorcTotPrecoUnit_Obr_W Is Nothing Then
					_PorcTotPrecoUnit_Obr_W = TearOff.PorcTotPrecoUnit_Obr
				End If
				Return _PorcTotPrecoUnit_Obr_W
			End Get
		End Property

		Public ReadOnly Property ApontSiAplic_obr() As AggregateParameter
			Get
				If _ApontSiAplic_obr_W Is Nothing Then
					_ApontSiAplic_obr_W = TearOff.ApontSiAplic_obr
				End If
				Return _ApontSiAplic_obr_W
			End Get
		End Property

		Public ReadOnly Property ControlaEstornoPL_obr() As AggregateParameter
			Get
				If _ControlaEstornoPL_obr_W Is Nothing Then
					_ControlaEstornoPL_obr_W = TearOff.ControlaEstornoPL_obr
				End If
				Return _ControlaEstornoPL_obr_W
			End Get
		End Property

		Public ReadOnly Property FiscFolha_obr() As AggregateParameter
			Get
				If _FiscFolha_obr_W Is Nothing Then
					_FiscFolha_obr_W = TearOff.FiscFolha_obr
				End If
				Return _FiscFolha_obr_W
			End Get
		End Property

		Public ReadOnly Property ParcCustaAdm_obr() As AggregateParameter
			Get
				If _ParcCustaAdm_obr_W Is Nothing Then
					_ParcCustaAdm_obr_W = TearOff.ParcCustaAdm_obr
				End If
				Return _ParcCustaAdm_obr_W
			End Get
		End Property

		Public ReadOnly Property ConvenioBancoPg_obr() As AggregateParameter
			Get
				If _ConvenioBancoPg_obr_W Is Nothing Then
					_ConvenioBancoPg_obr_W = TearOff.ConvenioBancoPg_obr
				End If
				Return _ConvenioBancoPg_obr_W
			End Get
		End Property

		Public ReadOnly Property ControlaValorLimite_obr() As AggregateParameter
			Get
				If _ControlaValorLimite_obr_W Is Nothing Then
					_ControlaValorLimite_obr_W = TearOff.ControlaValorLimite_obr
				End If
				Return _ControlaValorLimite_obr_W
			End Get
		End Property

		Public ReadOnly Property PorcInadimp_obr() As AggregateParameter
			Get
				If _PorcInadimp_obr_W Is Nothing Then
					_PorcInadimp_obr_W = TearOff.PorcInadimp_obr
				End If
				Return _PorcInadimp_obr_W
			End Get
		End Property

		Public ReadOnly Property ControleSolicitacao_obr() As AggregateParameter
			Get
				If _ControleSolicitacao_obr_W Is Nothing Then
					_ControleSolicitacao_obr_W = TearOff.ControleSolicitacao_obr
				End If
				Return _ControleSolicitacao_obr_W
			End Get
		End Property

		Public ReadOnly Property ObraTipoDepart_Obr() As AggregateParameter
			Get
				If _ObraTipoDepart_Obr_W Is Nothing Then
					_ObraTipoDepart_Obr_W = TearOff.ObraTipoDepart_Obr
				End If
				Return _ObraTipoDepart_Obr_W
			End Get
		End Property

		Public ReadOnly Property CodGrupoContabil_obr() As AggregateParameter
			Get
				If _CodGrupoContabil_obr_W Is Nothing Then
					_CodGrupoContabil_obr_W = TearOff.CodGrupoContabil_obr
				End If
				Return _CodGrupoContabil_obr_W
			End Get
		End Property

		Public ReadOnly Property ControlaServExterno_obr() As AggregateParameter
			Get
				If _ControlaServExterno_obr_W Is Nothing Then
					_ControlaServExterno_obr_W = TearOff.ControlaServExterno_obr
				End If
				Return _ControlaServExterno_obr_W
			End Get
		End Property

		Public ReadOnly Property MaxParcelamento_obr() As AggregateParameter
			Get
				If _MaxParcelamento_obr_W Is Nothing Then
					_MaxParcelamento_obr_W = TearOff.MaxParcelamento_obr
				End If
				Return _MaxParcelamento_obr_W
			End Get
		End Property

		Public ReadOnly Property ModalidadesCartao_obr() As AggregateParameter
			Get
				If _ModalidadesCartao_obr_W Is Nothing Then
					_ModalidadesCartao_obr_W = TearOff.ModalidadesCartao_obr
				End If
				Return _ModalidadesCartao_obr_W
			End Get
		End Property

		Public ReadOnly Property FiscControleFin_obr() As AggregateParameter
			Get
				If _FiscControleFin_obr_W Is Nothing Then
					_FiscControleFin_obr_W = TearOff.FiscControleFin_obr
				End If
				Return _FiscControleFin_obr_W
			End Get
		End Property

		Public ReadOnly Property CodPesObra_obr() As AggregateParameter
			Get
				If _CodPesObra_obr_W Is Nothing Then
					_CodPesObra_obr_W = TearOff.CodPesObra_obr
				End If
				Return _CodPesObra_obr_W
			End Get
		End Property

		Public ReadOnly Property PorcTotPrecoUnitReducao_Obr() As AggregateParameter
			Get
				If _PorcTotPrecoUnitReducao_Obr_W Is Nothing Then
					_PorcTotPrecoUnitReducao_Obr_W = TearOff.PorcTotPrecoUnitReducao_Obr
				End If
				Return _PorcTotPrecoUnitReducao_Obr_W
			End Get
		End Property

		''' <summary>
		''' NumPcbAvulsoPIX_obr is the last caching property here, and its field is the last one
		''' cleared in AggregateClauseReset. The two lists end together, which keeps a comparison
		''' between them simple.
		''' </summary>
		Public ReadOnly Property NumPcbAvulsoPIX_obr() As AggregateParameter
			Get
				If _NumPcbAvulsoPIX_obr_W Is Nothing Then
					_NumPcbAvulsoPIX_obr_W = TearOff.NumPcbAvulsoPIX_obr
				End If
				Return _NumPcbAvulsoPIX_obr_W
			End Get
		End Property

		''' <summary>
		''' Returns the clause to its empty state: no cached parameters and no aggregate parameters
		''' on the entity's query. After this call, the next read of any property creates and
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Every cached _W field has to be listed here. A field left out would keep returning a
		' parameter that the flush below has removed from the query. That property would then
		' never call TearOff again to register a replacement.
		_Cod_obr_W = Nothing
		' These fields, together with _Cod_obr_W just above, run through _DataCad_obr_W in the
		' same order as the getters of TearOffAggregateParameter below. Comparing the two lists
		' side by side exposes any gap.
		_Fisc_obr_W = Nothing
		_Descr_obr_W = Nothing
		_Ender_obr_W = Nothing
		_Setor_obr_W = Nothing
		_Cid_obr_W = Nothing
		_Uf_obr_W = Nothing
		_Cep_obr_W = Nothing
		_Dtini_obr_W = Nothing
		_Dtfim_obr_W = Nothing
		_Status_obr_W = Nothing
		_Fone_obr_W = Nothing
		_Fax_obr_W = Nothing
		_CodGrupo_obr_W = Nothing
		_TipoObra_obr_W = Nothing
		_FiscRec_obr_W = Nothing
		_EnderEntr_obr_W = Nothing
		_SetorEntr_obr_W = Nothing
		_CidEntr_obr_W = Nothing
		_UfEntr_obr_W = Nothing
		_CepEntr_obr_W = Nothing
		_TipoOC_obr_W = Nothing
		_EmpPaga_obr_W = Nothing
		_EmpFatura_obr_W = Nothing
		_CodObrNet_obr_W = Nothing
		_CodCentroCustoNet_obr_W = Nothing
		_CodEnderEntregaNet_obr_W = Nothing
		_CodRegiaoNet_obr_W = Nothing
		_DataCad_obr_W = Nothing
		_UsrCad_obr_W = Nothing
		_DataAlt_obr_W = Nothing
		_UsrAlt_obr_W = Nothing
		_Anexos_obr_W = Nothing
		_CarenciaAtraso_obr_W = Nothing
		_Multa_obr_W = Nothing
		_Juros_obr_W = Nothing
		_JurosContrato_obr_W = Nothing
		_CorrecaoAtr_obr_W = Nothing
		_TipoUtilFis_Obr_W = Nothing
		_TipoUtilFin_Obr_W = Nothing
		_FoneEntr_obr_W = Nothing
		_FaxEntr_obr_W = Nothing
		_MesReplanejar_obr_W = Nothing
		_ContaPlc_obr_W = Nothing
		_ContaBanco_obr_W = Nothing
		_NumeroBanco_obr_W = Nothing
		_Carteira_obr_W = Nothing
		_LotacaoFolha_obr_W = Nothing
		_CEI_obr_W = Nothing
		_NumCid_obr_W = Nothing
		_NumCidEntr_obr_W = Nothing
		_PorcTolEntrega_obr_W = Nothing
		_ContaBancoPg_obr_W = Nothing
		_NumeroBancoPg_obr_W = Nothing
		_Empresa_obr_W = Nothing
		_NumeroBancoAdm_obr_W = Nothing
		_ContaBancoAdm_obr_W = Nothing
		_CarteiraAdm_obr_W = Nothing
		' From _ValidaFeriado_Obr_W to the end, the fields appear in the same order as the caching
		' properties declared above, one line per property.
		_ValidaFeriado_Obr_W = Nothing
		' Example: after NumSet_obr is read once, the query holds one NumSet_obr entry and
		' _NumSet_obr_W points at it. This line and the flush below leave zero entries and a
		' Nothing field, and the next read brings both back to one.
		_NumSet_obr_W = Nothing
		_NumContEmpree_obr_W = Nothing
		_NumEmpree_obr_W = Nothing
		_ReajusteAnual_obr_W = Nothing
		_DataLancamento_obr_W = Nothing
		_NumCreci_obr_W = Nothing
		_TipoCreci_obr_W = Nothing
		_FimAnuncio_obr_W = Nothing
		_DiaUtil_Obr_W = Nothing
		_EmpresaIntermediadora_Obr_W = Nothing
		_EmpSet_obr_W = Nothing
		_CustoDesembolso_Obr_W = Nothing
		_DDDFone_Obr_W = Nothing
		_DDDFoneEntr_Obr_W = Nothing
		_DDDFax_Obr_W = Nothing
		_DDDFaxEnt_Obr_W = Nothing
		_BoletoDetalhado_obr_W = Nothing
		_PorcTxAdm_Obr_W = Nothing
		_FecharMesAutomatico_obr_W = Nothing
		_TipoCaucaoTxAdm_Obr_W = Nothing
		_CaucaoTxAdm_Obr_W = Nothing
		_ImpostosTxAdm_Obr_W = Nothing
		_NumPcbObra_obr_W = Nothing
		_NumPcbAdm_obr_W = Nothing
		_NumPcbAvulso_obr_W = Nothing
		_AtInat_obr_W = Nothing
		_TipoTxAdm_Obr_W = Nothing
		_ApropriarCustoDtPgto_Obr_W = Nothing
		_ProcessoPago_Obr_W = Nothing
		_NumeroBancoBI_obr_W = Nothing
		_ContaBi_obr_W = Nothing
		_PorcTotPrecoUnit_Obr_W = Nothing
		_ApontSiAplic_obr_W = Nothing
		_ControlaEstornoPL_obr_W = Nothing
		_FiscFolha_obr_W = Nothing
		_ParcCustaAdm_obr_W = Nothing
		_ConvenioBancoPg_obr_W = Nothing
		_ControlaValorLimite_obr_W = Nothing
		_PorcInadimp_obr_W = Nothing
		_ControleSolicitacao_obr_W = Nothing
		_ObraTipoDepart_Obr_W = Nothing
		_CodGrupoContabil_obr_W = Nothing
		_ControlaServExterno_obr_W = Nothing
		_MaxParcelamento_obr_W = Nothing
		_ModalidadesCartao_obr_W = Nothing
		_FiscControleFin_obr_W = Nothing
		_CodPesObra_obr_W = Nothing
		_PorcTotPrecoUnitReducao_Obr_W = Nothing
		' Setting a field to Nothing when it is already Nothing changes nothing. The list can
		' therefore name every field, whichever properties a caller actually read, and a reset
		' before any read leaves every field in the state it started in.
		_NumPcbAvulsoPIX_obr_W = Nothing
			' Runs after the cached fields are cleared so that the clause and the query start over
			' together. Clearing only the fields would leave the old parameters in the query, and
			' the next property read would add the same column a second time. Flushing only the
			' query would leave each cached field pointing at a parameter the query no longer
			' holds, and settings made through it would silently not reach the query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub


		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Creates and registers one aggregate parameter per property read for the clause it
			''' was built with. It is kept out of COM by the attribute above. The clause is the only
			''' link to the entity, so every getter depends on it.
			''' </summary>
			Private _clause As _Obras.AggregateClause

			''' <summary>
			''' The clause must not be Nothing. It is stored without a check, and the first property
			''' read dereferences it to reach the entity's query.
			''' </summary>
			Public Sub New(ByVal clause As _Obras.AggregateClause)
				' Only the reference is kept, so this object and its clause write to the same
				' query. Parameters added through this object are also removed when the clause's
				' AggregateClauseReset flushes that query.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike the properties of AggregateClause, this getter keeps no state between reads.
			''' Its only side effect is adding to the query.
			''' </summary>
			Public ReadOnly Property Cod_obr() As AggregateParameter
				Get
					' The column name string and the Parameters member must name the same column.
					' Every getter in this class repeats this pairing, so a new column needs both
					' parts changed in step.
					Dim where As AggregateParameter = New AggregateParameter("Cod_obr", Parameters.Cod_obr)
					' Each read of this getter registers a fresh parameter with the entity's
					' query. Two reads give two separate entries for the same column. Callers that
					' want one entry per column go through the caching properties of
					' AggregateClause, not through this class.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The same instance that was just registered is returned, so settings made on
					' it by the caller are seen by the query.
					Return where
				End Get
			End Property

			''' <summary>
			''' Example: reading Fisc_obr twice and then Descr_obr once makes three separate
			''' AddAggregateParameter calls, two of them for the same column.
			''' </summary>
			Public ReadOnly Property Fisc_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fisc_obr", Parameters.Fisc_obr)
					' The nested class reaches the clause's _entity field directly. Visual Basic
					' lets a nested type use the members of its containing type whatever their
					' access level, so no accessor is needed.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_obr() As AggregateParameter
				Get
					' If the AggregateParameter constructor throws, the getter ends before
					' AddAggregateParameter runs. A failed construction therefore leaves the query
					' unchanged.
					Dim where As AggregateParameter = New AggregateParameter("Descr_obr", Parameters.Descr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ender_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Ender_obr", Parameters.Ender_obr)
					' If _clause, its _entity or that entity's Query is Nothing, this line throws
					' after the parameter was built. The new object is then dropped and never
					' returned to the caller.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Setor_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Setor_obr", Parameters.Setor_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cid_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cid_obr", Parameters.Cid_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Uf_obr() As AggregateParameter
				Get
					' Uf_obr and UfEntr_obr are separate getters with separate column names. Each
					' Entr variant in this class builds its own parameter instead of reusing the
					' base column's.
					Dim where As AggregateParameter = New AggregateParameter("Uf_obr", Parameters.Uf_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cep_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Cep_obr", Parameters.Cep_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtini_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Dtini_obr", Parameters.Dtini_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtfim_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Dtfim_obr", Parameters.Dtfim_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_obr() As AggregateParameter
				Get
					' The getter checks and transforms no value. It only pairs a fixed name with a
					' Parameters member, so any further settings come from what the caller sets on
					' the returned object.
					Dim where As AggregateParameter = New AggregateParameter("Status_obr", Parameters.Status_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fone_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fone_obr", Parameters.Fone_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Fax_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Fax_obr", Parameters.Fax_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGrupo_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodGrupo_obr", Parameters.CodGrupo_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoObra_obr() As AggregateParameter
				Get
					' Reading TipoObra_obr here and then again through a caching property in
					' AggregateClause gives two entries. The cache only knows about reads that
					' pass through it.
					Dim where As AggregateParameter = New AggregateParameter("TipoObra_obr", Parameters.TipoObra_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FiscRec_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FiscRec_obr", Parameters.FiscRec_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnderEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EnderEntr_obr", Parameters.EnderEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SetorEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("SetorEntr_obr", Parameters.SetorEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CidEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CidEntr_obr", Parameters.CidEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UfEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UfEntr_obr", Parameters.UfEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CepEntr_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CepEntr_obr", Parameters.CepEntr_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every getter here has the same three steps: build, register, return. Changing the
			''' order, for example returning before registering, would hand back a parameter the
			''' query never receives.
			''' </summary>
			Public ReadOnly Property TipoOC_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoOC_obr", Parameters.TipoOC_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpPaga_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpPaga_obr", Parameters.EmpPaga_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpFatura_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EmpFatura_obr", Parameters.EmpFatura_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObrNet_obr() As AggregateParameter
				Get
					' CodObrNet_obr, CodCentroCustoNet_obr, CodEnderEntregaNet_obr and
					' CodRegiaoNet_obr name four distinct columns. They share a naming suffix, not
					' a parameter.
					Dim where As AggregateParameter = New AggregateParameter("CodObrNet_obr", Parameters.CodObrNet_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodCentroCustoNet_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodCentroCustoNet_obr", Parameters.CodCentroCustoNet_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodEnderEntregaNet_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodEnderEntregaNet_obr", Parameters.CodEnderEntregaNet_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodRegiaoNet_obr() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodRegiaoNet_obr", Parameters.CodRegiaoNet_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_obr() As AggregateParameter
				Get
					' DataCad_obr is the last getter in this class and matches _DataCad_obr_W in
					' AggregateClauseReset's list. A caching property built on it gets one entry
					' per clause, while direct reads here get one entry per read.
					Dim where As AggregateParameter = New AggregateParameter("DataCad_obr", Parameters.DataCad_obr)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

		End Class

	End Class

#End Region	

End Class
