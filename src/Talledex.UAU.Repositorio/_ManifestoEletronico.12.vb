' Builds and caches join conditions for the ManifestoEletronico entity, one property per column.
' Each JoinClause property reads its condition from the TearOff member of the same name once,
' keeps it in a backing field, and on later reads returns the stored object without touching
' TearOff again. TearOffJoinParameter wraps a JoinParameter: each property read returns the
' condition already held in that clause's JoinConditions under the column name, or builds a new
' equality condition and registers it with AddJoinCondition. Reading a TearOffJoinParameter
' property therefore changes the wrapped clause. The first read adds a condition, and repeated
' reads reuse it instead of adding a duplicate.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
	Inherits UAU.DAL.SqlClientEntity

	Partial Public Class JoinClause

		''' <summary>
		''' Lazy cache: on the first read _UFEmitente_me_J is Nothing, so TearOff.UFEmitente_me is
		''' fetched and stored. On the second read the field is already set and the stored instance
		''' is returned, so every caller of this property on one JoinClause receives the same
		''' object.
		''' </summary>
		Public ReadOnly Property UFEmitente_me() As JoinCondition
			Get
				' Nothing is the only "not yet fetched" marker here. If TearOff.UFEmitente_me
				' itself returned Nothing, this test would stay true and TearOff would be
				' consulted again on every read.
				If _UFEmitente_me_J Is Nothing Then
					_UFEmitente_me_J = TearOff.UFEmitente_me
				End If
				Return _UFEmitente_me_J
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern. This property never clears _CodNacaoEmitente_me_J once
		''' it holds a value, so the condition it returns is fixed from the first successful read
		''' onward.
		''' </summary>
		Public ReadOnly Property CodNacaoEmitente_me() As JoinCondition
			Get
				If _CodNacaoEmitente_me_J Is Nothing Then
					_CodNacaoEmitente_me_J = TearOff.CodNacaoEmitente_me
				End If
				Return _CodNacaoEmitente_me_J
			End Get
		End Property

		''' <summary>
		''' Trace: two reads in a row cost one access to TearOff.NumBrrLogBrr_me, not two; the
		''' second read only tests the field and returns it.
		''' </summary>
		Public ReadOnly Property NumBrrLogBrr_me() As JoinCondition
			Get
				If _NumBrrLogBrr_me_J Is Nothing Then
					_NumBrrLogBrr_me_J = TearOff.NumBrrLogBrr_me
				End If
				Return _NumBrrLogBrr_me_J
			End Get
		End Property

		Public ReadOnly Property NumLogrLogBrr_me() As JoinCondition
			Get
				If _NumLogrLogBrr_me_J Is Nothing Then
					_NumLogrLogBrr_me_J = TearOff.NumLogrLogBrr_me
				End If
				Return _NumLogrLogBrr_me_J
			End Get
		End Property

		''' <summary>
		''' Each column has its own backing field, so caching NumEnd_me has no effect on whether any
		''' other column's field is still Nothing.
		''' </summary>
		Public ReadOnly Property NumEnd_me() As JoinCondition
			Get
				If _NumEnd_me_J Is Nothing Then
					_NumEnd_me_J = TearOff.NumEnd_me
				End If
				Return _NumEnd_me_J
			End Get
		End Property

		Public ReadOnly Property Compl_me() As JoinCondition
			Get
				If _Compl_me_J Is Nothing Then
					_Compl_me_J = TearOff.Compl_me
				End If
				Return _Compl_me_J
			End Get
		End Property

		''' <summary>
		''' The cached field keeps whatever the first access to TearOff.CNPJ_me produced. A caller
		''' that goes to TearOff directly later can get a different object only if TearOff stops
		''' returning the same one.
		''' </summary>
		Public ReadOnly Property CNPJ_me() As JoinCondition
			Get
				If _CNPJ_me_J Is Nothing Then
					_CNPJ_me_J = TearOff.CNPJ_me
				End If
				Return _CNPJ_me_J
			End Get
		End Property

		Public ReadOnly Property TipoPes_me() As JoinCondition
			Get
				If _TipoPes_me_J Is Nothing Then
					_TipoPes_me_J = TearOff.TipoPes_me
				End If
				Return _TipoPes_me_J
			End Get
		End Property

		Public ReadOnly Property InscrEst_me() As JoinCondition
			Get
				If _InscrEst_me_J Is Nothing Then
					_InscrEst_me_J = TearOff.InscrEst_me
				End If
				Return _InscrEst_me_J
			End Get
		End Property

		Public ReadOnly Property RNTRC_me() As JoinCondition
			Get
				If _RNTRC_me_J Is Nothing Then
					_RNTRC_me_J = TearOff.RNTRC_me
				End If
				Return _RNTRC_me_J
			End Get
		End Property

		Public ReadOnly Property CodAgendPorto_me() As JoinCondition
			Get
				If _CodAgendPorto_me_J Is Nothing Then
					_CodAgendPorto_me_J = TearOff.CodAgendPorto_me
				End If
				Return _CodAgendPorto_me_J
			End Get
		End Property

		''' <summary>
		''' The vehicle columns begin here and follow the same fetch-once rule. Their order in this
		''' class has no bearing on behaviour, because no property reads another property's field.
		''' </summary>
		Public ReadOnly Property CodigoInternoVeiculo_me() As JoinCondition
			Get
				If _CodigoInternoVeiculo_me_J Is Nothing Then
					_CodigoInternoVeiculo_me_J = TearOff.CodigoInternoVeiculo_me
				End If
				Return _CodigoInternoVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property PlacaVeiculo_me() As JoinCondition
			Get
				If _PlacaVeiculo_me_J Is Nothing Then
					_PlacaVeiculo_me_J = TearOff.PlacaVeiculo_me
				End If
				Return _PlacaVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property RenavanVeiculo_me() As JoinCondition
			Get
				If _RenavanVeiculo_me_J Is Nothing Then
					_RenavanVeiculo_me_J = TearOff.RenavanVeiculo_me
				End If
				Return _RenavanVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property TaraVeiculo_me() As JoinCondition
			Get
				If _TaraVeiculo_me_J Is Nothing Then
					_TaraVeiculo_me_J = TearOff.TaraVeiculo_me
				End If
				Return _TaraVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property CapacidadeKGVeiculo_me() As JoinCondition
			Get
				If _CapacidadeKGVeiculo_me_J Is Nothing Then
					_CapacidadeKGVeiculo_me_J = TearOff.CapacidadeKGVeiculo_me
				End If
				Return _CapacidadeKGVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property CapacidadeM3Veiculo_me() As JoinCondition
			Get
				If _CapacidadeM3Veiculo_me_J Is Nothing Then
					_CapacidadeM3Veiculo_me_J = TearOff.CapacidadeM3Veiculo_me
				End If
				Return _CapacidadeM3Veiculo_me_J
			End Get
		End Property

		Public ReadOnly Property TipoCarroceria_me() As JoinCondition
			Get
				If _TipoCarroceria_me_J Is Nothing Then
					_TipoCarroceria_me_J = TearOff.TipoCarroceria_me
				End If
				Return _TipoCarroceria_me_J
			End Get
		End Property

		Public ReadOnly Property TipoRodado_me() As JoinCondition
			Get
				If _TipoRodado_me_J Is Nothing Then
					_TipoRodado_me_J = TearOff.TipoRodado_me
				End If
				Return _TipoRodado_me_J
			End Get
		End Property

		''' <summary>
		''' The owner-related columns (ProprietarioNaoEhEmitente_me through CodPesProprietario_me)
		''' are cached independently. Caching one owner column never fills the field of another.
		''' </summary>
		Public ReadOnly Property ProprietarioNaoEhEmitente_me() As JoinCondition
			Get
				If _ProprietarioNaoEhEmitente_me_J Is Nothing Then
					_ProprietarioNaoEhEmitente_me_J = TearOff.ProprietarioNaoEhEmitente_me
				End If
				Return _ProprietarioNaoEhEmitente_me_J
			End Get
		End Property

		Public ReadOnly Property RNTRCProprietario_me() As JoinCondition
			Get
				If _RNTRCProprietario_me_J Is Nothing Then
					_RNTRCProprietario_me_J = TearOff.RNTRCProprietario_me
				End If
				Return _RNTRCProprietario_me_J
			End Get
		End Property

		Public ReadOnly Property TipoProprietario_me() As JoinCondition
			Get
				If _TipoProprietario_me_J Is Nothing Then
					_TipoProprietario_me_J = TearOff.TipoProprietario_me
				End If
				Return _TipoProprietario_me_J
			End Get
		End Property

		Public ReadOnly Property CodPesProprietario_me() As JoinCondition
			Get
				If _CodPesProprietario_me_J Is Nothing Then
					_CodPesProprietario_me_J = TearOff.CodPesProprietario_me
				End If
				Return _CodPesProprietario_me_J
			End Get
		End Property

		''' <summary>
		''' ChaveMDFe_me is fetched lazily like the rest. A JoinClause on which this property is
		''' never read never asks TearOff for it.
		''' </summary>
		Public ReadOnly Property ChaveMDFe_me() As JoinCondition
			Get
				If _ChaveMDFe_me_J Is Nothing Then
					_ChaveMDFe_me_J = TearOff.ChaveMDFe_me
				End If
				Return _ChaveMDFe_me_J
			End Get
		End Property

		Public ReadOnly Property Situacao_me() As JoinCondition
			Get
				If _Situacao_me_J Is Nothing Then
					_Situacao_me_J = TearOff.Situacao_me
				End If
				Return _Situacao_me_J
			End Get
		End Property

		Public ReadOnly Property TotalNFe_me() As JoinCondition
			Get
				If _TotalNFe_me_J Is Nothing Then
					_TotalNFe_me_J = TearOff.TotalNFe_me
				End If
				Return _TotalNFe_me_J
			End Get
		End Property

		Public ReadOnly Property ValorTotalMDFe_me() As JoinCondition
			Get
				If _ValorTotalMDFe_me_J Is Nothing Then
					_ValorTotalMDFe_me_J = TearOff.ValorTotalMDFe_me
				End If
				Return _ValorTotalMDFe_me_J
			End Get
		End Property

		Public ReadOnly Property CodigoUnidadeMedida_me() As JoinCondition
			Get
				If _CodigoUnidadeMedida_me_J Is Nothing Then
					_CodigoUnidadeMedida_me_J = TearOff.CodigoUnidadeMedida_me
				End If
				Return _CodigoUnidadeMedida_me_J
			End Get
		End Property

		Public ReadOnly Property PesoTotalCarga_me() As JoinCondition
			Get
				If _PesoTotalCarga_me_J Is Nothing Then
					_PesoTotalCarga_me_J = TearOff.PesoTotalCarga_me
				End If
				Return _PesoTotalCarga_me_J
			End Get
		End Property

		Public ReadOnly Property InfoAdicionaisFisco_me() As JoinCondition
			Get
				If _InfoAdicionaisFisco_me_J Is Nothing Then
					_InfoAdicionaisFisco_me_J = TearOff.InfoAdicionaisFisco_me
				End If
				Return _InfoAdicionaisFisco_me_J
			End Get
		End Property

		Public ReadOnly Property InfoAdicionaisContribuinte_me() As JoinCondition
			Get
				If _InfoAdicionaisContribuinte_me_J Is Nothing Then
					_InfoAdicionaisContribuinte_me_J = TearOff.InfoAdicionaisContribuinte_me
				End If
				Return _InfoAdicionaisContribuinte_me_J
			End Get
		End Property

		''' <summary>
		''' XML_me follows the same pattern. Only the JoinCondition reference is cached here, so
		''' holding it keeps no column data in this class.
		''' </summary>
		Public ReadOnly Property XML_me() As JoinCondition
			Get
				If _XML_me_J Is Nothing Then
					_XML_me_J = TearOff.XML_me
				End If
				Return _XML_me_J
			End Get
		End Property

		Public ReadOnly Property DataCadastro_me() As JoinCondition
			Get
				If _DataCadastro_me_J Is Nothing Then
					_DataCadastro_me_J = TearOff.DataCadastro_me
				End If
				Return _DataCadastro_me_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_me() As JoinCondition
			Get
				If _UsrCad_me_J Is Nothing Then
					_UsrCad_me_J = TearOff.UsrCad_me
				End If
				Return _UsrCad_me_J
			End Get
		End Property

		''' <summary>
		''' IdRegistro_me caches its condition on first read. After that, TearOff.IdRegistro_me is
		''' not re-read even if it would now return something else.
		''' </summary>
		Public ReadOnly Property IdRegistro_me() As JoinCondition
			Get
				If _IdRegistro_me_J Is Nothing Then
					_IdRegistro_me_J = TearOff.IdRegistro_me
				End If
				Return _IdRegistro_me_J
			End Get
		End Property

		Public ReadOnly Property CodigoOrgaoRecepcao_me() As JoinCondition
			Get
				If _CodigoOrgaoRecepcao_me_J Is Nothing Then
					_CodigoOrgaoRecepcao_me_J = TearOff.CodigoOrgaoRecepcao_me
				End If
				Return _CodigoOrgaoRecepcao_me_J
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_me() As JoinCondition
			Get
				If _TipoAmbiente_me_J Is Nothing Then
					_TipoAmbiente_me_J = TearOff.TipoAmbiente_me
				End If
				Return _TipoAmbiente_me_J
			End Get
		End Property

		Public ReadOnly Property TipoEvento_me() As JoinCondition
			Get
				If _TipoEvento_me_J Is Nothing Then
					_TipoEvento_me_J = TearOff.TipoEvento_me
				End If
				Return _TipoEvento_me_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_me() As JoinCondition
			Get
				If _ReciboEntrega_me_J Is Nothing Then
					_ReciboEntrega_me_J = TearOff.ReciboEntrega_me
				End If
				Return _ReciboEntrega_me_J
			End Get
		End Property

		Public ReadOnly Property ObsMDFe_me() As JoinCondition
			Get
				If _ObsMDFe_me_J Is Nothing Then
					_ObsMDFe_me_J = TearOff.ObsMDFe_me
				End If
				Return _ObsMDFe_me_J
			End Get
		End Property

		Public ReadOnly Property NumLote_me() As JoinCondition
			Get
				If _NumLote_me_J Is Nothing Then
					_NumLote_me_J = TearOff.NumLote_me
				End If
				Return _NumLote_me_J
			End Get
		End Property

		Public ReadOnly Property UFVeiculo_me() As JoinCondition
			Get
				If _UFVeiculo_me_J Is Nothing Then
					_UFVeiculo_me_J = TearOff.UFVeiculo_me
				End If
				Return _UFVeiculo_me_J
			End Get
		End Property

		Public ReadOnly Property CodNacaoVeiculo_me() As JoinCondition
			Get
				If _CodNacaoVeiculo_me_J Is Nothing Then
					_CodNacaoVeiculo_me_J = TearOff.CodNacaoVeiculo_me
				End If
				Return _CodNacaoVeiculo_me_J
			End Get
		End Property

		''' <summary>
		''' Cancellation and event columns (JustificativaCancelamento_me, ReciboEntregaEvento_me)
		''' are cached on the same terms as every other column in this class.
		''' </summary>
		Public ReadOnly Property JustificativaCancelamento_me() As JoinCondition
			Get
				If _JustificativaCancelamento_me_J Is Nothing Then
					_JustificativaCancelamento_me_J = TearOff.JustificativaCancelamento_me
				End If
				Return _JustificativaCancelamento_me_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntregaEvento_me() As JoinCondition
			Get
				If _ReciboEntregaEvento_me_J Is Nothing Then
					_ReciboEntregaEvento_me_J = TearOff.ReciboEntregaEvento_me
				End If
				Return _ReciboEntregaEvento_me_J
			End Get
		End Property

		Public ReadOnly Property UFCarregamento_me() As JoinCondition
			Get
				If _UFCarregamento_me_J Is Nothing Then
					_UFCarregamento_me_J = TearOff.UFCarregamento_me
				End If
				Return _UFCarregamento_me_J
			End Get
		End Property

		Public ReadOnly Property CodNacaoCarregamento_me() As JoinCondition
			Get
				If _CodNacaoCarregamento_me_J Is Nothing Then
					_CodNacaoCarregamento_me_J = TearOff.CodNacaoCarregamento_me
				End If
				Return _CodNacaoCarregamento_me_J
			End Get
		End Property

		Public ReadOnly Property ProtocoloAutorizacao_me() As JoinCondition
			Get
				If _ProtocoloAutorizacao_me_J Is Nothing Then
					_ProtocoloAutorizacao_me_J = TearOff.ProtocoloAutorizacao_me
				End If
				Return _ProtocoloAutorizacao_me_J
			End Get
		End Property

		Public ReadOnly Property CategoriaCombVeicular_me() As JoinCondition
			Get
				If _CategoriaCombVeicular_me_J Is Nothing Then
					_CategoriaCombVeicular_me_J = TearOff.CategoriaCombVeicular_me
				End If
				Return _CategoriaCombVeicular_me_J
			End Get
		End Property

		''' <summary>
		''' The Reboque columns mirror the vehicle columns above but use separate fields and
		''' separate TearOff members. A condition obtained from PlacaVeiculo_me is therefore a
		''' different reference from the one returned by PlacaVeiculoReboque_me.
		''' </summary>
		Public ReadOnly Property CodigoInternoVeiculoReboque_me() As JoinCondition
			Get
				If _CodigoInternoVeiculoReboque_me_J Is Nothing Then
					_CodigoInternoVeiculoReboque_me_J = TearOff.CodigoInternoVeiculoReboque_me
				End If
				Return _CodigoInternoVeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property PlacaVeiculoReboque_me() As JoinCondition
			Get
				If _PlacaVeiculoReboque_me_J Is Nothing Then
					_PlacaVeiculoReboque_me_J = TearOff.PlacaVeiculoReboque_me
				End If
				Return _PlacaVeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property RenavanVeiculoReboque_me() As JoinCondition
			Get
				If _RenavanVeiculoReboque_me_J Is Nothing Then
					_RenavanVeiculoReboque_me_J = TearOff.RenavanVeiculoReboque_me
				End If
				Return _RenavanVeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property TaraVeiculoReboque_me() As JoinCondition
			Get
				If _TaraVeiculoReboque_me_J Is Nothing Then
					_TaraVeiculoReboque_me_J = TearOff.TaraVeiculoReboque_me
				End If
				Return _TaraVeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As JoinCondition
			Get
				If _CapacidadeKGVeiculoReboque_me_J Is Nothing Then
					_CapacidadeKGVeiculoReboque_me_J = TearOff.CapacidadeKGVeiculoReboque_me
				End If
				Return _CapacidadeKGVeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As JoinCondition
			Get
				If _CapacidadeM3VeiculoReboque_me_J Is Nothing Then
					_CapacidadeM3VeiculoReboque_me_J = TearOff.CapacidadeM3VeiculoReboque_me
				End If
				Return _CapacidadeM3VeiculoReboque_me_J
			End Get
		End Property

		Public ReadOnly Property UFVeiculoReboque_me() As JoinCondition
			Get
				If _UFVeiculoReboque_me_J Is Nothing Then
					_UFVeiculoReboque_me_J = TearOff.UFVeiculoReboque_me
				End If
				Return _UFVeiculoReboque_me_J
			End Get
		End Property

		''' <summary>
		''' Last cached column. Adding a new column means adding a backing field, a property in this
		''' form, and a matching TearOff member of the same name.
		''' </summary>
		Public ReadOnly Property TipoCarroceriaReboque_me() As JoinCondition
			Get
				If _TipoCarroceriaReboque_me_J Is Nothing Then
					_TipoCarroceriaReboque_me_J = TearOff.TipoCarroceriaReboque_me
				End If
				Return _TipoCarroceriaReboque_me_J
			End Get
		End Property

		#Region "TearOff Clause"

		<System.Runtime.InteropServices.ComVisible(false)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' The clause that every property below reads from and writes into. It is assigned only
			''' in the constructor, so all conditions created by this wrapper land in this one
			''' clause's JoinConditions.
			''' </summary>
			Private _clause As JoinParameter

			''' <summary>
			''' No Nothing check is made. A Nothing clause fails only later, when a property first
			''' reads Me._clause.JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Get-or-create. On a clause with no conditions, the first read finds no "Empresa_me"
			''' key, builds a condition and registers it; the second read finds the key and returns
			''' that same condition without a second AddJoinCondition.
			''' </summary>
			Public ReadOnly Property Empresa_me() As JoinCondition
				Get
					' Both branches assign where. The property returns Nothing only if the
					' dictionary itself holds Nothing under this key.
					Dim where As JoinCondition = Nothing
					' The string checked here is the same literal as the name given to the new
					' condition, so keep the two identical when editing a column.
					If Me._clause.JoinConditions.ContainsKey("Empresa_me") Then
						where = Me._clause.JoinConditions("Empresa_me")
					Else
						' A new condition starts with the Equal operand and is tagged with the
						' entity name ManifestoEletronico. The empty string, False and Nothing
						' arguments are the same for every column in this class.
						where = New JoinCondition("Empresa_me", Parameters.Empresa_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						' Registering before returning is what sends the next read down the
						' ContainsKey branch. Without this call, each read would hand out a fresh
						' condition that the clause never holds.
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Example: reading Num_me twice yields one registered condition and two references to
			''' it. Reading Num_me and then Serie_me yields two conditions, one per key.
			''' </summary>
			Public ReadOnly Property Num_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Num_me") Then
						where = Me._clause.JoinConditions("Num_me")
					Else
						where = New JoinCondition("Num_me", Parameters.Num_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Same lookup-then-create flow, keyed by "NumMDFe_me". Only the key literal and the
			''' Parameters member change between columns.
			''' </summary>
			Public ReadOnly Property NumMDFe_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumMDFe_me") Then
						where = Me._clause.JoinConditions("NumMDFe_me")
					Else
						where = New JoinCondition("NumMDFe_me", Parameters.NumMDFe_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' A date column still gets the Equal operand by default. Nothing in this property
			''' picks a range operand.
			''' </summary>
			Public ReadOnly Property DataEmis_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataEmis_me") Then
						where = Me._clause.JoinConditions("DataEmis_me")
					Else
						where = New JoinCondition("DataEmis_me", Parameters.DataEmis_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' As with DataEmis_me, the default comparison for DataViagem_me is Equal. Any other
			''' operand has to be set on the returned condition.
			''' </summary>
			Public ReadOnly Property DataViagem_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("DataViagem_me") Then
						where = Me._clause.JoinConditions("DataViagem_me")
					Else
						where = New JoinCondition("DataViagem_me", Parameters.DataViagem_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Reading this property has a side effect on _clause even when the caller only
			''' inspects the result. Code that enumerates JoinConditions afterwards will see
			''' "NumMnf_me" there.
			''' </summary>
			Public ReadOnly Property NumMnf_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumMnf_me") Then
						where = Me._clause.JoinConditions("NumMnf_me")
					Else
						where = New JoinCondition("NumMnf_me", Parameters.NumMnf_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The order in which properties are first read decides the order of the
			''' AddJoinCondition calls on the wrapped clause.
			''' </summary>
			Public ReadOnly Property Serie_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Serie_me") Then
						where = Me._clause.JoinConditions("Serie_me")
					Else
						where = New JoinCondition("Serie_me", Parameters.Serie_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed by "TipoEmitente_me". A condition added to the clause under this name by other
			''' code before this read is returned as is, not rebuilt.
			''' </summary>
			Public ReadOnly Property TipoEmitente_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoEmitente_me") Then
						where = Me._clause.JoinConditions("TipoEmitente_me")
					Else
						where = New JoinCondition("TipoEmitente_me", Parameters.TipoEmitente_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The ContainsKey branch returns whatever is stored, including a condition whose
			''' settings differ from the defaults this property would have used.
			''' </summary>
			Public ReadOnly Property TipoTransportador_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoTransportador_me") Then
						where = Me._clause.JoinConditions("TipoTransportador_me")
					Else
						where = New JoinCondition("TipoTransportador_me", Parameters.TipoTransportador_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' UFDescarregamento_me and CodNacaoDescarregamento_me each get their own key, so
			''' filtering on one never creates the other.
			''' </summary>
			Public ReadOnly Property UFDescarregamento_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UFDescarregamento_me") Then
						where = Me._clause.JoinConditions("UFDescarregamento_me")
					Else
						where = New JoinCondition("UFDescarregamento_me", Parameters.UFDescarregamento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacaoDescarregamento_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodNacaoDescarregamento_me") Then
						where = Me._clause.JoinConditions("CodNacaoDescarregamento_me")
					Else
						where = New JoinCondition("CodNacaoDescarregamento_me", Parameters.CodNacaoDescarregamento_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' This property and JoinClause.UFEmitente_me share a name, but this one registers its
			''' condition on the wrapped clause on every first read per clause rather than caching
			''' it in a field.
			''' </summary>
			Public ReadOnly Property UFEmitente_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("UFEmitente_me") Then
						where = Me._clause.JoinConditions("UFEmitente_me")
					Else
						where = New JoinCondition("UFEmitente_me", Parameters.UFEmitente_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The Parameters entry passed in matches the key, so the condition is bound to the
			''' CodNacaoEmitente_me parameter.
			''' </summary>
			Public ReadOnly Property CodNacaoEmitente_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CodNacaoEmitente_me") Then
						where = Me._clause.JoinConditions("CodNacaoEmitente_me")
					Else
						where = New JoinCondition("CodNacaoEmitente_me", Parameters.CodNacaoEmitente_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed by "NumBrrLogBrr_me". No other work is done besides the lookup, the optional
			''' creation and the registration.
			''' </summary>
			Public ReadOnly Property NumBrrLogBrr_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumBrrLogBrr_me") Then
						where = Me._clause.JoinConditions("NumBrrLogBrr_me")
					Else
						where = New JoinCondition("NumBrrLogBrr_me", Parameters.NumBrrLogBrr_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumLogrLogBrr_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumLogrLogBrr_me") Then
						where = Me._clause.JoinConditions("NumLogrLogBrr_me")
					Else
						where = New JoinCondition("NumLogrLogBrr_me", Parameters.NumLogrLogBrr_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed by "NumEnd_me". Two wrappers over the same JoinParameter both consult that
			''' clause's dictionary, so the later one reuses the condition the earlier one added.
			''' </summary>
			Public ReadOnly Property NumEnd_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("NumEnd_me") Then
						where = Me._clause.JoinConditions("NumEnd_me")
					Else
						where = New JoinCondition("NumEnd_me", Parameters.NumEnd_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Compl_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("Compl_me") Then
						where = Me._clause.JoinConditions("Compl_me")
					Else
						where = New JoinCondition("Compl_me", Parameters.Compl_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Keyed by "CNPJ_me". The returned condition carries no value yet; setting a value is
			''' left to the caller.
			''' </summary>
			Public ReadOnly Property CNPJ_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("CNPJ_me") Then
						where = Me._clause.JoinConditions("CNPJ_me")
					Else
						where = New JoinCondition("CNPJ_me", Parameters.CNPJ_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPes_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("TipoPes_me") Then
						where = Me._clause.JoinConditions("TipoPes_me")
					Else
						where = New JoinCondition("TipoPes_me", Parameters.TipoPes_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' Last column in this wrapper, keyed by "InscrEst_me". A new column here needs the
			''' same three literals kept in step: the ContainsKey key, the indexer key and the
			''' constructor name.
			''' </summary>
			Public ReadOnly Property InscrEst_me() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If Me._clause.JoinConditions.ContainsKey("InscrEst_me") Then
						where = Me._clause.JoinConditions("InscrEst_me")
					Else
						where = New JoinCondition("InscrEst_me", Parameters.InscrEst_me, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronico")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

		End Class

		#End Region	'TearOff Clause

	End Class

End Class
