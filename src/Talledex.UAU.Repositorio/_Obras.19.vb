' Declares a must-inherit entity on SqlClientEntity whose nested JoinClause builds the join
' conditions used when this table takes part in a join. A caller creates a JoinClause over a
' JoinParameter and then reads per-column properties. Each property asks a lazily created
' TearOffJoinParameter for its condition once and caches it. AddJoinCondition finds or creates a
' condition keyed by column name in the parameter's JoinConditions collection, the state every
' member and tear-off on that parameter share. Use ClearJoinConditions to empty that collection,
' because it also drops the cached fields; otherwise they would keep returning conditions that are
' no longer registered.
Partial Public MustInherit Class _Obras
	Inherits Talledex.UAU.DAL.SqlClientEntity
#Region " Join Class "
	' Join Entre Tabelas
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public class JoinClause 
		''' <summary>
		''' Each JoinClause wraps one JoinParameter and every member below delegates to it, so two
		''' clauses built on the same parameter share its result columns and join conditions. These
		''' fields hold one join condition per column of the site table; each stays Nothing until
		''' its property is first read and is then kept until ClearJoinConditions resets it.
		''' </summary>
		Private _Cod_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Fisc_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Descr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Ender_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Setor_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Cid_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Uf_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Cep_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Dtini_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Dtfim_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Status_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Fone_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Fax_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodGrupo_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoObra_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FiscRec_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _EnderEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _SetorEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CidEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _UfEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CepEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoOC_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _EmpPaga_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _EmpFatura_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodObrNet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodCentroCustoNet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodEnderEntregaNet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodRegiaoNet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DataCad_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _UsrCad_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DataAlt_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _UsrAlt_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Anexos_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CarenciaAtraso_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Multa_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Juros_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _JurosContrato_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CorrecaoAtr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoUtilFis_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoUtilFin_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FoneEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FaxEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _MesReplanejar_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ContaPlc_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ContaBanco_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumeroBanco_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Carteira_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _LotacaoFolha_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CEI_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumCid_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumCidEntr_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _PorcTolEntrega_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ContaBancoPg_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumeroBancoPg_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _Empresa_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumeroBancoAdm_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ContaBancoAdm_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CarteiraAdm_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ValidaFeriado_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumSet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumContEmpree_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumEmpree_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ReajusteAnual_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DataLancamento_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumCreci_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoCreci_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FimAnuncio_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DiaUtil_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _EmpresaIntermediadora_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _EmpSet_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CustoDesembolso_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DDDFone_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DDDFoneEntr_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DDDFax_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _DDDFaxEnt_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _BoletoDetalhado_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _PorcTxAdm_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FecharMesAutomatico_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoCaucaoTxAdm_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CaucaoTxAdm_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ImpostosTxAdm_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumPcbObra_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumPcbAdm_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumPcbAvulso_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _AtInat_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _TipoTxAdm_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ApropriarCustoDtPgto_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ProcessoPago_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumeroBancoBI_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ContaBi_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _PorcTotPrecoUnit_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ApontSiAplic_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ControlaEstornoPL_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FiscFolha_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ParcCustaAdm_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ConvenioBancoPg_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ControlaValorLimite_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _PorcInadimp_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ControleSolicitacao_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ObraTipoDepart_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodGrupoContabil_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ControlaServExterno_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _MaxParcelamento_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _ModalidadesCartao_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _FiscControleFin_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _CodPesObra_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _PorcTotPrecoUnitReducao_Obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		Private _NumPcbAvulsoPIX_obr_J As Talledex.UAU.DAL.JoinCondition = nothing
		''' <summary>
		''' The single parameter every member reads or writes, assigned only by the constructor.
		''' AddJoinCondition also reads this field on another JoinClause to get that clause's alias,
		''' which VB allows because both are instances of the same class.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		''' <summary>
		''' Built on first read of TearOff and then reused for the life of the clause. Because
		''' ClearJoinConditions leaves it in place, properties read after a clear ask the same
		''' tear-off instance again.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Only stores the reference and makes no check. If Nothing is passed, nothing fails here;
		''' the first member that dereferences the parameter throws a NullReferenceException
		''' instead.
		''' </summary>
		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			_joinparameter = JParameter
		End Sub

		''' <summary>
		''' Lazily creates one TearOffJoinParameter per clause over the same JoinParameter, so every
		''' column property below goes through a single shared tear-off. Any read, including one
		''' made inside a property getter, creates it if it does not exist yet.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' A plain check-then-assign: the first read creates the instance and every later
				' read returns it unchanged.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Forwards the column name to the shared parameter as a result column of the joined table.
		''' Other clauses built on the same parameter therefore see the addition as well. Join
		''' conditions are not affected.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Empties only the joined table's result columns on the parameter. Join conditions and the
		''' cached _J fields are left as they are; ClearJoinConditions handles those.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This empties the parameter's condition collection and sets the cached _J fields back
		''' to Nothing, so the next property read registers a new condition. _tearOff is not
		''' reset.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The shared collection is emptied first, then each cached field is set to Nothing.
			' Both steps are needed: clearing only the collection would leave the fields holding
			' conditions that are no longer registered.
			_joinparameter.JoinConditions.Clear()
			' Each _J field declared above has a reset line in this list. A new cached field must
			' also be added here, or it would survive the clear and keep returning its old
			' condition.
			_Cod_obr_J = Nothing
			_Fisc_obr_J = Nothing
			_Descr_obr_J = Nothing
			_Ender_obr_J = Nothing
			_Setor_obr_J = Nothing
			_Cid_obr_J = Nothing
			_Uf_obr_J = Nothing
			_Cep_obr_J = Nothing
			_Dtini_obr_J = Nothing
			_Dtfim_obr_J = Nothing
			_Status_obr_J = Nothing
			_Fone_obr_J = Nothing
			_Fax_obr_J = Nothing
			_CodGrupo_obr_J = Nothing
			_TipoObra_obr_J = Nothing
			_FiscRec_obr_J = Nothing
			_EnderEntr_obr_J = Nothing
			_SetorEntr_obr_J = Nothing
			_CidEntr_obr_J = Nothing
			_UfEntr_obr_J = Nothing
			_CepEntr_obr_J = Nothing
			_TipoOC_obr_J = Nothing
			_EmpPaga_obr_J = Nothing
			_EmpFatura_obr_J = Nothing
			_CodObrNet_obr_J = Nothing
			_CodCentroCustoNet_obr_J = Nothing
			_CodEnderEntregaNet_obr_J = Nothing
			_CodRegiaoNet_obr_J = Nothing
			_DataCad_obr_J = Nothing
			_UsrCad_obr_J = Nothing
			_DataAlt_obr_J = Nothing
			_UsrAlt_obr_J = Nothing
			_Anexos_obr_J = Nothing
			_CarenciaAtraso_obr_J = Nothing
			_Multa_obr_J = Nothing
			_Juros_obr_J = Nothing
			_JurosContrato_obr_J = Nothing
			_CorrecaoAtr_obr_J = Nothing
			_TipoUtilFis_Obr_J = Nothing
			_TipoUtilFin_Obr_J = Nothing
			_FoneEntr_obr_J = Nothing
			_FaxEntr_obr_J = Nothing
			_MesReplanejar_obr_J = Nothing
			_ContaPlc_obr_J = Nothing
			_ContaBanco_obr_J = Nothing
			_NumeroBanco_obr_J = Nothing
			_Carteira_obr_J = Nothing
			_LotacaoFolha_obr_J = Nothing
			_CEI_obr_J = Nothing
			_NumCid_obr_J = Nothing
			_NumCidEntr_obr_J = Nothing
			_PorcTolEntrega_obr_J = Nothing
			_ContaBancoPg_obr_J = Nothing
			_NumeroBancoPg_obr_J = Nothing
			_Empresa_obr_J = Nothing
			_NumeroBancoAdm_obr_J = Nothing
			_ContaBancoAdm_obr_J = Nothing
			_CarteiraAdm_obr_J = Nothing
			_ValidaFeriado_Obr_J = Nothing
			_NumSet_obr_J = Nothing
			_NumContEmpree_obr_J = Nothing
			_NumEmpree_obr_J = Nothing
			_ReajusteAnual_obr_J = Nothing
			_DataLancamento_obr_J = Nothing
			_NumCreci_obr_J = Nothing
			_TipoCreci_obr_J = Nothing
			_FimAnuncio_obr_J = Nothing
			_DiaUtil_Obr_J = Nothing
			_EmpresaIntermediadora_Obr_J = Nothing
			_EmpSet_obr_J = Nothing
			_CustoDesembolso_Obr_J = Nothing
			_DDDFone_Obr_J = Nothing
			_DDDFoneEntr_Obr_J = Nothing
			_DDDFax_Obr_J = Nothing
			_DDDFaxEnt_Obr_J = Nothing
			_BoletoDetalhado_obr_J = Nothing
			_PorcTxAdm_Obr_J = Nothing
			_FecharMesAutomatico_obr_J = Nothing
			_TipoCaucaoTxAdm_Obr_J = Nothing
			_CaucaoTxAdm_Obr_J = Nothing
			_ImpostosTxAdm_Obr_J = Nothing
			_NumPcbObra_obr_J = Nothing
			_NumPcbAdm_obr_J = Nothing
			_NumPcbAvulso_obr_J = Nothing
			_AtInat_obr_J = Nothing
			_TipoTxAdm_Obr_J = Nothing
			_ApropriarCustoDtPgto_Obr_J = Nothing
			_ProcessoPago_Obr_J = Nothing
			_NumeroBancoBI_obr_J = Nothing
			_ContaBi_obr_J = Nothing
			_PorcTotPrecoUnit_Obr_J = Nothing
			_ApontSiAplic_obr_J = Nothing
			_ControlaEstornoPL_obr_J = Nothing
			_FiscFolha_obr_J = Nothing
			_ParcCustaAdm_obr_J = Nothing
			_ConvenioBancoPg_obr_J = Nothing
			_ControlaValorLimite_obr_J = Nothing
			_PorcInadimp_obr_J = Nothing
			_ControleSolicitacao_obr_J = Nothing
			_ObraTipoDepart_Obr_J = Nothing
			_CodGrupoContabil_obr_J = Nothing
			_ControlaServExterno_obr_J = Nothing
			_MaxParcelamento_obr_J = Nothing
			_ModalidadesCartao_obr_J = Nothing
			_FiscControleFin_obr_J = Nothing
			_CodPesObra_obr_J = Nothing
			_PorcTotPrecoUnitReducao_Obr_J = Nothing
			_NumPcbAvulsoPIX_obr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim JCondition As Talledex.UAU.DAL.JoinCondition
			Dim ColumnName As String

			' With no source clause, the key is the bare column name. Replace removes every "@" in
			' the name, not only a leading one.
			If FromJoinClause Is Nothing Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				' Qualifies the column with the other clause's JoinedAlias, wrapping the alias and
				' the column in square brackets. The same column from two different aliases
				' therefore gets two separate keys and two separate conditions.
				ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' The lookup uses the exact key string. Repeated calls for the same column and alias
			' reuse one condition object instead of adding duplicates. An unqualified name and a
			' qualified one never match each other.
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				' Existing path: nothing is registered again, and the Operand argument is ignored.
				JCondition = _joinparameter.JoinConditions(ColumnName)
			Else
				' A new condition is created with the given operand, an empty string and False as
				' given here, and it is registered in the shared parameter before it is returned.
				' From then on, the lookup above finds it.
				JCondition = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JCondition)
			End If
			' On both paths the caller gets the object held in the parameter's collection, so
			' changes made through it are seen by any other holder of that key.
			Return JCondition
		End Function

		''' <summary>
		''' Each column property follows the same pattern. The first read fetches the condition from
		''' TearOff and keeps it in its _J field, and later reads return the cached object without
		''' consulting TearOff. After ClearJoinConditions the field is Nothing again, so the next
		''' read asks TearOff afresh.
		''' </summary>
		Public ReadOnly Property Cod_obr As Talledex.UAU.DAL.JoinCondition
			Get
				' The Is Nothing test is the only cache check, so even the first read here may
				' create the tear-off as a side effect.
				If _Cod_obr_J Is Nothing Then _Cod_obr_J = TearOff.Cod_obr
				' Repeated reads give the same reference until a clear, so two reads compare True
				' with Is.
				Return _Cod_obr_J
			End Get
		End Property
		Public ReadOnly Property Fisc_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Fisc_obr_J Is Nothing Then _Fisc_obr_J = TearOff.Fisc_obr
				Return _Fisc_obr_J
			End Get
		End Property
		Public ReadOnly Property Descr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descr_obr_J Is Nothing Then _Descr_obr_J = TearOff.Descr_obr
				Return _Descr_obr_J
			End Get
		End Property
		Public ReadOnly Property Ender_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Ender_obr_J Is Nothing Then _Ender_obr_J = TearOff.Ender_obr
				Return _Ender_obr_J
			End Get
		End Property
		Public ReadOnly Property Setor_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Setor_obr_J Is Nothing Then _Setor_obr_J = TearOff.Setor_obr
				Return _Setor_obr_J
			End Get
		End Property
		Public ReadOnly Property Cid_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Cid_obr_J Is Nothing Then _Cid_obr_J = TearOff.Cid_obr
				Return _Cid_obr_J
			End Get
		End Property
		Public ReadOnly Property Uf_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Uf_obr_J Is Nothing Then _Uf_obr_J = TearOff.Uf_obr
				Return _Uf_obr_J
			End Get
		End Property
		Public ReadOnly Property Cep_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Cep_obr_J Is Nothing Then _Cep_obr_J = TearOff.Cep_obr
				Return _Cep_obr_J
			End Get
		End Property
		Public ReadOnly Property Dtini_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Dtini_obr_J Is Nothing Then _Dtini_obr_J = TearOff.Dtini_obr
				Return _Dtini_obr_J
			End Get
		End Property
		''' <summary>
		''' The cache belongs to each JoinClause. A second clause on the same JoinParameter has its
		''' own _J fields and its own tear-off, so its first read goes to its own tear-off rather
		''' than reusing this clause's object.
		''' </summary>
		Public ReadOnly Property Dtfim_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Dtfim_obr_J Is Nothing Then _Dtfim_obr_J = TearOff.Dtfim_obr
				Return _Dtfim_obr_J
			End Get
		End Property
		Public ReadOnly Property Status_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Status_obr_J Is Nothing Then _Status_obr_J = TearOff.Status_obr
				Return _Status_obr_J
			End Get
		End Property
		Public ReadOnly Property Fone_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Fone_obr_J Is Nothing Then _Fone_obr_J = TearOff.Fone_obr
				Return _Fone_obr_J
			End Get
		End Property
		Public ReadOnly Property Fax_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Fax_obr_J Is Nothing Then _Fax_obr_J = TearOff.Fax_obr
				Return _Fax_obr_J
			End Get
		End Property
		Public ReadOnly Property CodGrupo_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodGrupo_obr_J Is Nothing Then _CodGrupo_obr_J = TearOff.CodGrupo_obr
				Return _CodGrupo_obr_J
			End Get
		End Property
		Public ReadOnly Property TipoObra_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoObra_obr_J Is Nothing Then _TipoObra_obr_J = TearOff.TipoObra_obr
				Return _TipoObra_obr_J
			End Get
		End Property
		Public ReadOnly Property FiscRec_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _FiscRec_obr_J Is Nothing Then _FiscRec_obr_J = TearOff.FiscRec_obr
				Return _FiscRec_obr_J
			End Get
		End Property
		Public ReadOnly Property EnderEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _EnderEntr_obr_J Is Nothing Then _EnderEntr_obr_J = TearOff.EnderEntr_obr
				Return _EnderEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property SetorEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _SetorEntr_obr_J Is Nothing Then _SetorEntr_obr_J = TearOff.SetorEntr_obr
				Return _SetorEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property CidEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CidEntr_obr_J Is Nothing Then _CidEntr_obr_J = TearOff.CidEntr_obr
				Return _CidEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property UfEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _UfEntr_obr_J Is Nothing Then _UfEntr_obr_J = TearOff.UfEntr_obr
				Return _UfEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property CepEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CepEntr_obr_J Is Nothing Then _CepEntr_obr_J = TearOff.CepEntr_obr
				Return _CepEntr_obr_J
			End Get
		End Property
		''' <summary>
		''' Reading a property has side effects: it may create the tear-off and fill a field. A
		''' property read before ClearJoinConditions therefore leaves the tear-off in place
		''' afterward, although the field itself is reset.
		''' </summary>
		Public ReadOnly Property TipoOC_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoOC_obr_J Is Nothing Then _TipoOC_obr_J = TearOff.TipoOC_obr
				Return _TipoOC_obr_J
			End Get
		End Property
		Public ReadOnly Property EmpPaga_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _EmpPaga_obr_J Is Nothing Then _EmpPaga_obr_J = TearOff.EmpPaga_obr
				Return _EmpPaga_obr_J
			End Get
		End Property
		Public ReadOnly Property EmpFatura_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _EmpFatura_obr_J Is Nothing Then _EmpFatura_obr_J = TearOff.EmpFatura_obr
				Return _EmpFatura_obr_J
			End Get
		End Property
		Public ReadOnly Property CodObrNet_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodObrNet_obr_J Is Nothing Then _CodObrNet_obr_J = TearOff.CodObrNet_obr
				Return _CodObrNet_obr_J
			End Get
		End Property
		Public ReadOnly Property CodCentroCustoNet_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodCentroCustoNet_obr_J Is Nothing Then _CodCentroCustoNet_obr_J = TearOff.CodCentroCustoNet_obr
				Return _CodCentroCustoNet_obr_J
			End Get
		End Property
		Public ReadOnly Property CodEnderEntregaNet_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodEnderEntregaNet_obr_J Is Nothing Then _CodEnderEntregaNet_obr_J = TearOff.CodEnderEntregaNet_obr
				Return _CodEnderEntregaNet_obr_J
			End Get
		End Property
		Public ReadOnly Property CodRegiaoNet_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CodRegiaoNet_obr_J Is Nothing Then _CodRegiaoNet_obr_J = TearOff.CodRegiaoNet_obr
				Return _CodRegiaoNet_obr_J
			End Get
		End Property
		Public ReadOnly Property DataCad_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataCad_obr_J Is Nothing Then _DataCad_obr_J = TearOff.DataCad_obr
				Return _DataCad_obr_J
			End Get
		End Property
		Public ReadOnly Property UsrCad_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrCad_obr_J Is Nothing Then _UsrCad_obr_J = TearOff.UsrCad_obr
				Return _UsrCad_obr_J
			End Get
		End Property
		Public ReadOnly Property DataAlt_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _DataAlt_obr_J Is Nothing Then _DataAlt_obr_J = TearOff.DataAlt_obr
				Return _DataAlt_obr_J
			End Get
		End Property
		Public ReadOnly Property UsrAlt_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrAlt_obr_J Is Nothing Then _UsrAlt_obr_J = TearOff.UsrAlt_obr
				Return _UsrAlt_obr_J
			End Get
		End Property
		''' <summary>
		''' ClearJoinConditions is Protected, so only a derived class can reset these caches.
		''' Outside callers of the public properties keep getting the cached object until such a
		''' class clears them.
		''' </summary>
		Public ReadOnly Property Anexos_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_obr_J Is Nothing Then _Anexos_obr_J = TearOff.Anexos_obr
				Return _Anexos_obr_J
			End Get
		End Property
		Public ReadOnly Property CarenciaAtraso_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CarenciaAtraso_obr_J Is Nothing Then _CarenciaAtraso_obr_J = TearOff.CarenciaAtraso_obr
				Return _CarenciaAtraso_obr_J
			End Get
		End Property
		Public ReadOnly Property Multa_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Multa_obr_J Is Nothing Then _Multa_obr_J = TearOff.Multa_obr
				Return _Multa_obr_J
			End Get
		End Property
		Public ReadOnly Property Juros_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Juros_obr_J Is Nothing Then _Juros_obr_J = TearOff.Juros_obr
				Return _Juros_obr_J
			End Get
		End Property
		Public ReadOnly Property JurosContrato_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _JurosContrato_obr_J Is Nothing Then _JurosContrato_obr_J = TearOff.JurosContrato_obr
				Return _JurosContrato_obr_J
			End Get
		End Property
		Public ReadOnly Property CorrecaoAtr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CorrecaoAtr_obr_J Is Nothing Then _CorrecaoAtr_obr_J = TearOff.CorrecaoAtr_obr
				Return _CorrecaoAtr_obr_J
			End Get
		End Property
		''' <summary>
		''' VB identifiers are not case sensitive, so the Obr suffix here and the obr suffix
		''' elsewhere name members the same way; the spelling is kept exactly as declared.
		''' </summary>
		Public ReadOnly Property TipoUtilFis_Obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoUtilFis_Obr_J Is Nothing Then _TipoUtilFis_Obr_J = TearOff.TipoUtilFis_Obr
				Return _TipoUtilFis_Obr_J
			End Get
		End Property
		Public ReadOnly Property TipoUtilFin_Obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipoUtilFin_Obr_J Is Nothing Then _TipoUtilFin_Obr_J = TearOff.TipoUtilFin_Obr
				Return _TipoUtilFin_Obr_J
			End Get
		End Property
		Public ReadOnly Property FoneEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _FoneEntr_obr_J Is Nothing Then _FoneEntr_obr_J = TearOff.FoneEntr_obr
				Return _FoneEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property FaxEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _FaxEntr_obr_J Is Nothing Then _FaxEntr_obr_J = TearOff.FaxEntr_obr
				Return _FaxEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property MesReplanejar_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _MesReplanejar_obr_J Is Nothing Then _MesReplanejar_obr_J = TearOff.MesReplanejar_obr
				Return _MesReplanejar_obr_J
			End Get
		End Property
		Public ReadOnly Property ContaPlc_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _ContaPlc_obr_J Is Nothing Then _ContaPlc_obr_J = TearOff.ContaPlc_obr
				Return _ContaPlc_obr_J
			End Get
		End Property
		Public ReadOnly Property ContaBanco_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _ContaBanco_obr_J Is Nothing Then _ContaBanco_obr_J = TearOff.ContaBanco_obr
				Return _ContaBanco_obr_J
			End Get
		End Property
		''' <summary>
		''' Like the others, this getter never registers anything itself. Whatever registration
		''' happens is left to the tear-off member it reads.
		''' </summary>
		Public ReadOnly Property NumeroBanco_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumeroBanco_obr_J Is Nothing Then _NumeroBanco_obr_J = TearOff.NumeroBanco_obr
				Return _NumeroBanco_obr_J
			End Get
		End Property
		Public ReadOnly Property Carteira_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Carteira_obr_J Is Nothing Then _Carteira_obr_J = TearOff.Carteira_obr
				Return _Carteira_obr_J
			End Get
		End Property
		Public ReadOnly Property LotacaoFolha_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _LotacaoFolha_obr_J Is Nothing Then _LotacaoFolha_obr_J = TearOff.LotacaoFolha_obr
				Return _LotacaoFolha_obr_J
			End Get
		End Property
		Public ReadOnly Property CEI_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _CEI_obr_J Is Nothing Then _CEI_obr_J = TearOff.CEI_obr
				Return _CEI_obr_J
			End Get
		End Property
		Public ReadOnly Property NumCid_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumCid_obr_J Is Nothing Then _NumCid_obr_J = TearOff.NumCid_obr
				Return _NumCid_obr_J
			End Get
		End Property
		Public ReadOnly Property NumCidEntr_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumCidEntr_obr_J Is Nothing Then _NumCidEntr_obr_J = TearOff.NumCidEntr_obr
				Return _NumCidEntr_obr_J
			End Get
		End Property
		Public ReadOnly Property PorcTolEntrega_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _PorcTolEntrega_obr_J Is Nothing Then _PorcTolEntrega_obr_J = TearOff.PorcTolEntrega_obr
				Return _PorcTolEntrega_obr_J
			End Get
		End Property
		Public ReadOnly Property ContaBancoPg_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _ContaBancoPg_obr_J Is Nothing Then _ContaBancoPg_obr_J = TearOff.ContaBancoPg_obr
				Return _ContaBancoPg_obr_J
			End Get
		End Property
		Public ReadOnly Property NumeroBancoPg_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumeroBancoPg_obr_J Is Nothing Then _NumeroBancoPg_obr_J = TearOff.NumeroBancoPg_obr
				Return _NumeroBancoPg_obr_J
			End Get
		End Property
		''' <summary>
		''' To add a column property, three pieces must agree: a _J field, a reset line in
		''' ClearJoinConditions, and a tear-off member with the same name that this getter can read.
		''' </summary>
		Public ReadOnly Property Empresa_obr As Talledex.UAU.DAL.JoinCondition
			Get
				If _Empresa_obr_J Is Nothing Then _Empresa_obr_J = TearOff.Empresa_obr
				Return _Empresa_obr_J
			End Get
		End Property


	End class
#End Region
End Class
