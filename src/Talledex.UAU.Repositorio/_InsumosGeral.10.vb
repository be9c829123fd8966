' Builds join conditions against the InsumosGeral columns for one JoinParameter, and keeps them in
' that parameter's JoinConditions dictionary, keyed by column name. JoinClause is the public face:
' each typed property reads its condition once through TearOffJoinParameter, then caches it in a
' matching _J field. The tear-off looks up the condition by column name in the shared dictionary,
' or creates and registers one. AddJoinCondition writes into the same dictionary, so typed
' properties and manual conditions can resolve to one shared object. ClearJoinConditions empties
' the dictionary and the caches together, so later reads start from fresh conditions.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public MustInherit Class _InsumosGeral
	Inherits SqlClientEntity

#Region "Where Clause"
		<ComVisible(False)> _
		Partial Public Class JoinClause

			''' <summary>
			''' The JoinParameter passed in is the only state that every member reads and writes. It
			''' is not checked, so a Nothing argument surfaces as an exception only when a member
			''' first dereferences it.
			''' </summary>
			Public Sub New(ByVal JParameter As JoinParameter)
				Me._joinparameter = JParameter
			End Sub	

			''' <summary>
			''' Created on first read and reused afterwards. It wraps the same JoinParameter as this
			''' clause, so any condition it creates lands in this clause's dictionary.
			''' ClearJoinConditions leaves this object in place.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					return _tearOff
				End Get
			End Property

			''' <summary>
			''' Forwards straight to the JoinParameter. This class keeps no copy of the column list,
			''' so ClearJoinConditions does not touch it; only ClearResultColumn resets it from
			''' here.
			''' </summary>
			Public Sub AddResultColumn(ByVal ColumnName As String)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub	

			''' <summary>
			''' Affects only the joined-table result columns, not the join conditions or the cached
			''' _J fields.
			''' </summary>
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub	

			''' <summary>
			''' Both halves are needed. Clearing only the dictionary would leave the cached
			''' properties returning conditions no longer in the join, so edits to them would have
			''' no effect. Clearing only the fields would let the tear-off find and hand back the
			''' old conditions.
			''' </summary>
			Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._Cod_ins_J = Nothing
				Me._Descr_ins_J = Nothing
				Me._Unid_ins_J = Nothing
				Me._Conf_ins_J = Nothing
				Me._QuemCad_ins_J = Nothing
				Me._AtInat_ins_J = Nothing
				Me._Tvenc_ins_J = Nothing
				Me._Compra_ins_J = Nothing
				Me._Antec_ins_J = Nothing
				Me._Util_ins_J = Nothing
				Me._Est_ins_J = Nothing
				Me._TPagto_ins_J = Nothing
				Me._Categ_ins_J = Nothing
				Me._G1G2_ins_J = Nothing
				Me._Cap_ins_J = Nothing
				Me._Mao_ins_J = Nothing
				Me._Encargo_ins_J = Nothing
				Me._Tcompra_ins_J = Nothing
				Me._NTVenc_ins_J = Nothing
				Me._Tipo_ins_J = Nothing
				Me._NCompra_ins_J = Nothing
				Me._DtVenc_ins_J = Nothing
				Me._DataCad_ins_J = Nothing
				Me._DataAlt_ins_J = Nothing
				Me._UsrAlt_ins_J = Nothing
				Me._Anexos_ins_J = Nothing
				Me._CodTipoNet_ins_J = Nothing
				Me._CodDeprec_ins_J = Nothing
				Me._CodGrupo_Ins_J = Nothing
				Me._Patrimonio_Ins_J = Nothing
				Me._Preco_ins_J = Nothing
				Me._Dtcot_ins_J = Nothing
				Me._Moeda_ins_J = Nothing
				Me._PrecoImProd_ins_J = Nothing
				Me._PorServ_Ins_J = Nothing
				Me._CapAplic_Ins_J = Nothing
				Me._QtdeEstMin_Ins_J = Nothing
				Me._QtdeEstMax_Ins_J = Nothing
				Me._CodLocArm_Ins_J = Nothing
				Me._NCM_Ins_J = Nothing
				Me._IndUtilizacaoBem_ins_J = Nothing
				Me._CapEstorno_ins_J = Nothing
				Me._ControlaPrecoMeta_Ins_J = Nothing
				Me._CapacTrabEquip_ins_J = Nothing
				Me._CodMarcPat_Ins_J = Nothing
				Me._ItemManutPat_Ins_J = Nothing
				Me._CodSubGrPat_Ins_J = Nothing
				Me._NumApi_ins_J = Nothing
				Me._CEST_ins_J = Nothing
				Me._CapTransacaoFin_ins_J = Nothing
				Me._CategMovFin_ins_J = Nothing
				Me._PorcTolEntrega_ins_J = Nothing
				Me._PorcTotPrecoUnit_ins_J = Nothing
				Me._PorcTotPrecoUnitReducao_ins_J = Nothing
			End Sub	

			''' <summary>
			''' Returns the condition stored under the computed key, creating one only when the key
			''' is new. The Operand is therefore used only on the first call for a key; later calls
			''' get back the first condition unchanged.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
				
				Dim fromClause As String
				' With no source clause, the key is the bare parameter name without "@". For
				' example, "@Cod_ins" becomes "Cod_ins", the same key the Cod_ins tear-off uses.
				' This call and the Cod_ins property then share one condition, whichever runs
				' first.
				If FromJoinClause Is Nothing Then
					fromClause = ColumnParameter.Name.Replace("@", "")
				Else
					' The key is qualified by the other clause's joined alias. With alias "T1" and
					' parameter "@Cod_ins", it becomes "[T1].[Cod_ins]", which cannot collide with
					' the bare keys the tear-off uses.
					fromClause = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
				End If

				' The computed key is both the dictionary key and the condition's column text, so
				' two calls resolving to the same text always return the same object.
				If Me._joinparameter.JoinConditions.ContainsKey(fromClause) Then
					Return Me._joinparameter.JoinConditions(fromClause)
				Else
					' Built with the same fixed arguments as the tear-off conditions, except that
					' the last argument is Nothing rather than "InsumosGeral".
					Dim clause As JoinCondition = New JoinCondition(fromClause, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(clause)
					Return clause
				End If
				
			End Function

			''' <summary>
			''' Per-column caches behind the typed properties. Each starts as Nothing, is filled on
			''' the first property read, and is reset only by ClearJoinConditions.
			''' </summary>
			Dim _Cod_ins_J As JoinCondition = Nothing 
			Dim _Descr_ins_J As JoinCondition = Nothing 
			Dim _Unid_ins_J As JoinCondition = Nothing 
			Dim _Conf_ins_J As JoinCondition = Nothing 
			Dim _QuemCad_ins_J As JoinCondition = Nothing 
			Dim _AtInat_ins_J As JoinCondition = Nothing 
			Dim _Tvenc_ins_J As JoinCondition = Nothing 
			Dim _Compra_ins_J As JoinCondition = Nothing 
			Dim _Antec_ins_J As JoinCondition = Nothing 
			Dim _Util_ins_J As JoinCondition = Nothing 
			Dim _Est_ins_J As JoinCondition = Nothing 
			Dim _TPagto_ins_J As JoinCondition = Nothing 
			Dim _Categ_ins_J As JoinCondition = Nothing 
			Dim _G1G2_ins_J As JoinCondition = Nothing 
			Dim _Cap_ins_J As JoinCondition = Nothing 
			Dim _Mao_ins_J As JoinCondition = Nothing 
			Dim _Encargo_ins_J As JoinCondition = Nothing 
			Dim _Tcompra_ins_J As JoinCondition = Nothing 
			Dim _NTVenc_ins_J As JoinCondition = Nothing 
			Dim _Tipo_ins_J As JoinCondition = Nothing 
			Dim _NCompra_ins_J As JoinCondition = Nothing 
			Dim _DtVenc_ins_J As JoinCondition = Nothing 
			Dim _DataCad_ins_J As JoinCondition = Nothing 
			Dim _DataAlt_ins_J As JoinCondition = Nothing 
			Dim _UsrAlt_ins_J As JoinCondition = Nothing 
			Dim _Anexos_ins_J As JoinCondition = Nothing 
			Dim _CodTipoNet_ins_J As JoinCondition = Nothing 
			Dim _CodDeprec_ins_J As JoinCondition = Nothing 
			Dim _CodGrupo_Ins_J As JoinCondition = Nothing 
			Dim _Patrimonio_Ins_J As JoinCondition = Nothing 
			Dim _Preco_ins_J As JoinCondition = Nothing 
			Dim _Dtcot_ins_J As JoinCondition = Nothing 
			Dim _Moeda_ins_J As JoinCondition = Nothing 
			Dim _PrecoImProd_ins_J As JoinCondition = Nothing 
			Dim _PorServ_Ins_J As JoinCondition = Nothing 
			Dim _CapAplic_Ins_J As JoinCondition = Nothing 
			Dim _QtdeEstMin_Ins_J As JoinCondition = Nothing 
			Dim _QtdeEstMax_Ins_J As JoinCondition = Nothing 
			Dim _CodLocArm_Ins_J As JoinCondition = Nothing 
			Dim _NCM_Ins_J As JoinCondition = Nothing 
			Dim _IndUtilizacaoBem_ins_J As JoinCondition = Nothing 
			Dim _CapEstorno_ins_J As JoinCondition = Nothing 
			Dim _ControlaPrecoMeta_Ins_J As JoinCondition = Nothing 
			Dim _CapacTrabEquip_ins_J As JoinCondition = Nothing 
			Dim _CodMarcPat_Ins_J As JoinCondition = Nothing 
			Dim _ItemManutPat_Ins_J As JoinCondition = Nothing 
			Dim _CodSubGrPat_Ins_J As JoinCondition = Nothing 
			Dim _NumApi_ins_J As JoinCondition = Nothing 
			Dim _CEST_ins_J As JoinCondition = Nothing 
			Dim _CapTransacaoFin_ins_J As JoinCondition = Nothing 
			Dim _CategMovFin_ins_J As JoinCondition = Nothing 
			Dim _PorcTolEntrega_ins_J As JoinCondition = Nothing 
			Dim _PorcTotPrecoUnit_ins_J As JoinCondition = Nothing 
			Dim _PorcTotPrecoUnitReducao_ins_J As JoinCondition = Nothing 
	
			''' <summary>
			''' Each typed property follows this pattern: on the first read, take the condition from
			''' the tear-off, and on later reads, return the cached object without touching the
			''' dictionary.
			''' </summary>
			Public ReadOnly Property Cod_ins() As JoinCondition
				Get
					' The tear-off call registers a new condition when "Cod_ins" is absent, so
					' reading this property alone adds a condition to the join.
					If _Cod_ins_J Is Nothing Then
						_Cod_ins_J = TearOff.Cod_ins
					End If
					' Because the cache is checked before the dictionary, this property keeps
					' returning the same object until ClearJoinConditions runs, even if the
					' dictionary entry is replaced by other means.
					Return  _Cod_ins_J
				End Get
			End Property

			Public ReadOnly Property Descr_ins() As JoinCondition
				Get
					If _Descr_ins_J Is Nothing Then
						_Descr_ins_J = TearOff.Descr_ins
					End If
					Return  _Descr_ins_J
				End Get
			End Property

			Public ReadOnly Property Unid_ins() As JoinCondition
				Get
					If _Unid_ins_J Is Nothing Then
						_Unid_ins_J = TearOff.Unid_ins
					End If
					Return  _Unid_ins_J
				End Get
			End Property

			Public ReadOnly Property Conf_ins() As JoinCondition
				Get
					If _Conf_ins_J Is Nothing Then
						_Conf_ins_J = TearOff.Conf_ins
					End If
					Return  _Conf_ins_J
				End Get
			End Property

			Public ReadOnly Property QuemCad_ins() As JoinCondition
				Get
					If _QuemCad_ins_J Is Nothing Then
						_QuemCad_ins_J = TearOff.QuemCad_ins
					End If
					Return  _QuemCad_ins_J
				End Get
			End Property

			Public ReadOnly Property AtInat_ins() As JoinCondition
				Get
					If _AtInat_ins_J Is Nothing Then
						_AtInat_ins_J = TearOff.AtInat_ins
					End If
					Return  _AtInat_ins_J
				End Get
			End Property

			Public ReadOnly Property Tvenc_ins() As JoinCondition
				Get
					If _Tvenc_ins_J Is Nothing Then
						_Tvenc_ins_J = TearOff.Tvenc_ins
					End If
					Return  _Tvenc_ins_J
				End Get
			End Property

			Public ReadOnly Property Compra_ins() As JoinCondition
				Get
					If _Compra_ins_J Is Nothing Then
						_Compra_ins_J = TearOff.Compra_ins
					End If
					Return  _Compra_ins_J
				End Get
			End Property

			Public ReadOnly Property Antec_ins() As JoinCondition
				Get
					If _Antec_ins_J Is Nothing Then
						_Antec_ins_J = TearOff.Antec_ins
					End If
					Return  _Antec_ins_J
				End Get
			End Property

			Public ReadOnly Property Util_ins() As JoinCondition
				Get
					If _Util_ins_J Is Nothing Then
						_Util_ins_J = TearOff.Util_ins
					End If
					Return  _Util_ins_J
				End Get
			End Property

			Public ReadOnly Property Est_ins() As JoinCondition
				Get
					If _Est_ins_J Is Nothing Then
						_Est_ins_J = TearOff.Est_ins
					End If
					Return  _Est_ins_J
				End Get
			End Property

			Public ReadOnly Property TPagto_ins() As JoinCondition
				Get
					If _TPagto_ins_J Is Nothing Then
						_TPagto_ins_J = TearOff.TPagto_ins
					End If
					Return  _TPagto_ins_J
				End Get
			End Property

			Public ReadOnly Property Categ_ins() As JoinCondition
				Get
					If _Categ_ins_J Is Nothing Then
						_Categ_ins_J = TearOff.Categ_ins
					End If
					Return  _Categ_ins_J
				End Get
			End Property

			Public ReadOnly Property G1G2_ins() As JoinCondition
				Get
					If _G1G2_ins_J Is Nothing Then
						_G1G2_ins_J = TearOff.G1G2_ins
					End If
					Return  _G1G2_ins_J
				End Get
			End Property

			Public ReadOnly Property Cap_ins() As JoinCondition
				Get
					If _Cap_ins_J Is Nothing Then
						_Cap_ins_J = TearOff.Cap_ins
					End If
					Return  _Cap_ins_J
				End Get
			End Property

			Public ReadOnly Property Mao_ins() As JoinCondition
				Get
					If _Mao_ins_J Is Nothing Then
						_Mao_ins_J = TearOff.Mao_ins
					End If
					Return  _Mao_ins_J
				End Get
			End Property

			Public ReadOnly Property Encargo_ins() As JoinCondition
				Get
					If _Encargo_ins_J Is Nothing Then
						_Encargo_ins_J = TearOff.Encargo_ins
					End If
					Return  _Encargo_ins_J
				End Get
			End Property

			Public ReadOnly Property Tcompra_ins() As JoinCondition
				Get
					If _Tcompra_ins_J Is Nothing Then
						_Tcompra_ins_J = TearOff.Tcompra_ins
					End If
					Return  _Tcompra_ins_J
				End Get
			End Property

			Public ReadOnly Property NTVenc_ins() As JoinCondition
				Get
					If _NTVenc_ins_J Is Nothing Then
						_NTVenc_ins_J = TearOff.NTVenc_ins
					End If
					Return  _NTVenc_ins_J
				End Get
			End Property

			''' <summary>
			''' Resolves through TearOff.Tipo_ins like the rest. The cached object is whatever that
			''' member returns on the first read.
			''' </summary>
			Public ReadOnly Property Tipo_ins() As JoinCondition
				Get
					If _Tipo_ins_J Is Nothing Then
						_Tipo_ins_J = TearOff.Tipo_ins
					End If
					Return  _Tipo_ins_J
				End Get
			End Property

			Public ReadOnly Property NCompra_ins() As JoinCondition
				Get
					If _NCompra_ins_J Is Nothing Then
						_NCompra_ins_J = TearOff.NCompra_ins
					End If
					Return  _NCompra_ins_J
				End Get
			End Property

			Public ReadOnly Property DtVenc_ins() As JoinCondition
				Get
					If _DtVenc_ins_J Is Nothing Then
						_DtVenc_ins_J = TearOff.DtVenc_ins
					End If
					Return  _DtVenc_ins_J
				End Get
			End Property

			Public ReadOnly Property DataCad_ins() As JoinCondition
				Get
					If _DataCad_ins_J Is Nothing Then
						_DataCad_ins_J = TearOff.DataCad_ins
					End If
					Return  _DataCad_ins_J
				End Get
			End Property

			Public ReadOnly Property DataAlt_ins() As JoinCondition
				Get
					If _DataAlt_ins_J Is Nothing Then
						_DataAlt_ins_J = TearOff.DataAlt_ins
					End If
					Return  _DataAlt_ins_J
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ins() As JoinCondition
				Get
					If _UsrAlt_ins_J Is Nothing Then
						_UsrAlt_ins_J = TearOff.UsrAlt_ins
					End If
					Return  _UsrAlt_ins_J
				End Get
			End Property

			Public ReadOnly Property Anexos_ins() As JoinCondition
				Get
					If _Anexos_ins_J Is Nothing Then
						_Anexos_ins_J = TearOff.Anexos_ins
					End If
					Return  _Anexos_ins_J
				End Get
			End Property

			Public ReadOnly Property CodTipoNet_ins() As JoinCondition
				Get
					If _CodTipoNet_ins_J Is Nothing Then
						_CodTipoNet_ins_J = TearOff.CodTipoNet_ins
					End If
					Return  _CodTipoNet_ins_J
				End Get
			End Property

			Public ReadOnly Property CodDeprec_ins() As JoinCondition
				Get
					If _CodDeprec_ins_J Is Nothing Then
						_CodDeprec_ins_J = TearOff.CodDeprec_ins
					End If
					Return  _CodDeprec_ins_J
				End Get
			End Property

			Public ReadOnly Property CodGrupo_Ins() As JoinCondition
				Get
					If _CodGrupo_Ins_J Is Nothing Then
						_CodGrupo_Ins_J = TearOff.CodGrupo_Ins
					End If
					Return  _CodGrupo_Ins_J
				End Get
			End Property

			Public ReadOnly Property Patrimonio_Ins() As JoinCondition
				Get
					If _Patrimonio_Ins_J Is Nothing Then
						_Patrimonio_Ins_J = TearOff.Patrimonio_Ins
					End If
					Return  _Patrimonio_Ins_J
				End Get
			End Property

			''' <summary>
			''' Same lazy read-then-cache pattern; a second read costs only the Nothing check.
			''' </summary>
			Public ReadOnly Property Preco_ins() As JoinCondition
				Get
					If _Preco_ins_J Is Nothing Then
						_Preco_ins_J = TearOff.Preco_ins
					End If
					Return  _Preco_ins_J
				End Get
			End Property

			Public ReadOnly Property Dtcot_ins() As JoinCondition
				Get
					If _Dtcot_ins_J Is Nothing Then
						_Dtcot_ins_J = TearOff.Dtcot_ins
					End If
					Return  _Dtcot_ins_J
				End Get
			End Property

			Public ReadOnly Property Moeda_ins() As JoinCondition
				Get
					If _Moeda_ins_J Is Nothing Then
						_Moeda_ins_J = TearOff.Moeda_ins
					End If
					Return  _Moeda_ins_J
				End Get
			End Property

			Public ReadOnly Property PrecoImProd_ins() As JoinCondition
				Get
					If _PrecoImProd_ins_J Is Nothing Then
						_PrecoImProd_ins_J = TearOff.PrecoImProd_ins
					End If
					Return  _PrecoImProd_ins_J
				End Get
			End Property

			Public ReadOnly Property PorServ_Ins() As JoinCondition
				Get
					If _PorServ_Ins_J Is Nothing Then
						_PorServ_Ins_J = TearOff.PorServ_Ins
					End If
					Return  _PorServ_Ins_J
				End Get
			End Property

			Public ReadOnly Property CapAplic_Ins() As JoinCondition
				Get
					If _CapAplic_Ins_J Is Nothing Then
						_CapAplic_Ins_J = TearOff.CapAplic_Ins
					End If
					Return  _CapAplic_Ins_J
				End Get
			End Property

			Public ReadOnly Property QtdeEstMin_Ins() As JoinCondition
				Get
					If _QtdeEstMin_Ins_J Is Nothing Then
						_QtdeEstMin_Ins_J = TearOff.QtdeEstMin_Ins
					End If
					Return  _QtdeEstMin_Ins_J
				End Get
			End Property

			Public ReadOnly Property QtdeEstMax_Ins() As JoinCondition
				Get
					If _QtdeEstMax_Ins_J Is Nothing Then
						_QtdeEstMax_Ins_J = TearOff.QtdeEstMax_Ins
					End If
					Return  _QtdeEstMax_Ins_J
				End Get
			End Property

			Public ReadOnly Property CodLocArm_Ins() As JoinCondition
				Get
					If _CodLocArm_Ins_J Is Nothing Then
						_CodLocArm_Ins_J = TearOff.CodLocArm_Ins
					End If
					Return  _CodLocArm_Ins_J
				End Get
			End Property

			Public ReadOnly Property NCM_Ins() As JoinCondition
				Get
					If _NCM_Ins_J Is Nothing Then
						_NCM_Ins_J = TearOff.NCM_Ins
					End If
					Return  _NCM_Ins_J
				End Get
			End Property

			Public ReadOnly Property IndUtilizacaoBem_ins() As JoinCondition
				Get
					If _IndUtilizacaoBem_ins_J Is Nothing Then
						_IndUtilizacaoBem_ins_J = TearOff.IndUtilizacaoBem_ins
					End If
					Return  _IndUtilizacaoBem_ins_J
				End Get
			End Property

			Public ReadOnly Property CapEstorno_ins() As JoinCondition
				Get
					If _CapEstorno_ins_J Is Nothing Then
						_CapEstorno_ins_J = TearOff.CapEstorno_ins
					End If
					Return  _CapEstorno_ins_J
				End Get
			End Property

			Public ReadOnly Property ControlaPrecoMeta_Ins() As JoinCondition
				Get
					If _ControlaPrecoMeta_Ins_J Is Nothing Then
						_ControlaPrecoMeta_Ins_J = TearOff.ControlaPrecoMeta_Ins
					End If
					Return  _ControlaPrecoMeta_Ins_J
				End Get
			End Property

			Public ReadOnly Property CapacTrabEquip_ins() As JoinCondition
				Get
					If _CapacTrabEquip_ins_J Is Nothing Then
						_CapacTrabEquip_ins_J = TearOff.CapacTrabEquip_ins
					End If
					Return  _CapacTrabEquip_ins_J
				End Get
			End Property

			Public ReadOnly Property CodMarcPat_Ins() As JoinCondition
				Get
					If _CodMarcPat_Ins_J Is Nothing Then
						_CodMarcPat_Ins_J = TearOff.CodMarcPat_Ins
					End If
					Return  _CodMarcPat_Ins_J
				End Get
			End Property

			Public ReadOnly Property ItemManutPat_Ins() As JoinCondition
				Get
					If _ItemManutPat_Ins_J Is Nothing Then
						_ItemManutPat_Ins_J = TearOff.ItemManutPat_Ins
					End If
					Return  _ItemManutPat_Ins_J
				End Get
			End Property

			Public ReadOnly Property CodSubGrPat_Ins() As JoinCondition
				Get
					If _CodSubGrPat_Ins_J Is Nothing Then
						_CodSubGrPat_Ins_J = TearOff.CodSubGrPat_Ins
					End If
					Return  _CodSubGrPat_Ins_J
				End Get
			End Property

			Public ReadOnly Property NumApi_ins() As JoinCondition
				Get
					If _NumApi_ins_J Is Nothing Then
						_NumApi_ins_J = TearOff.NumApi_ins
					End If
					Return  _NumApi_ins_J
				End Get
			End Property

			Public ReadOnly Property CEST_ins() As JoinCondition
				Get
					If _CEST_ins_J Is Nothing Then
						_CEST_ins_J = TearOff.CEST_ins
					End If
					Return  _CEST_ins_J
				End Get
			End Property

			Public ReadOnly Property CapTransacaoFin_ins() As JoinCondition
				Get
					If _CapTransacaoFin_ins_J Is Nothing Then
						_CapTransacaoFin_ins_J = TearOff.CapTransacaoFin_ins
					End If
					Return  _CapTransacaoFin_ins_J
				End Get
			End Property

			Public ReadOnly Property CategMovFin_ins() As JoinCondition
				Get
					If _CategMovFin_ins_J Is Nothing Then
						_CategMovFin_ins_J = TearOff.CategMovFin_ins
					End If
					Return  _CategMovFin_ins_J
				End Get
			End Property

			Public ReadOnly Property PorcTolEntrega_ins() As JoinCondition
				Get
					If _PorcTolEntrega_ins_J Is Nothing Then
						_PorcTolEntrega_ins_J = TearOff.PorcTolEntrega_ins
					End If
					Return  _PorcTolEntrega_ins_J
				End Get
			End Property

			Public ReadOnly Property PorcTotPrecoUnit_ins() As JoinCondition
				Get
					If _PorcTotPrecoUnit_ins_J Is Nothing Then
						_PorcTotPrecoUnit_ins_J = TearOff.PorcTotPrecoUnit_ins
					End If
					Return  _PorcTotPrecoUnit_ins_J
				End Get
			End Property

			''' <summary>
			''' Last of the cached properties. ClearJoinConditions nulls this field together with
			''' the others, so a newly added property needs its own reset line there.
			''' </summary>
			Public ReadOnly Property PorcTotPrecoUnitReducao_ins() As JoinCondition
				Get
					If _PorcTotPrecoUnitReducao_ins_J Is Nothing Then
						_PorcTotPrecoUnitReducao_ins_J = TearOff.PorcTotPrecoUnitReducao_ins
					End If
					Return  _PorcTotPrecoUnitReducao_ins_J
				End Get
			End Property


			''' <summary>
			''' Shared with the TearOffJoinParameter instance. Conditions created by either object
			''' land in the same JoinConditions dictionary.
			''' </summary>
			Private _joinparameter As JoinParameter
			''' <summary>
			''' Lazily built by the TearOff property; it stays Nothing until a typed property or
			''' TearOff is first read.
			''' </summary>
			Private _tearOff As TearOffJoinParameter

#Region "TearOff's"
		<ComVisible(False)> _
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the same JoinParameter as the owning JoinClause, so each lookup and insert
			''' here acts on that clause's join.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		#Region "JoinParameter TearOff's"
			''' <summary>
			''' Each tear-off property returns the condition stored under its column name, or
			''' creates and registers a new one. Unlike JoinClause, it caches nothing, so repeated
			''' reads always consult the dictionary.
			''' </summary>
			Public ReadOnly Property Cod_ins() As JoinCondition
				Get
					' Checking the key first keeps a single condition per column name, whether it
					' was added by this property or by JoinClause.AddJoinCondition with no source
					' clause.
					If Me._clause.JoinConditions.ContainsKey("Cod_ins") Then
						' The stored value is cast to JoinCondition. An entry of another type
						' under this key would throw InvalidCastException here.
						Return DirectCast(Me._clause.JoinConditions("Cod_ins"), JoinCondition)
					Else
						' The column name doubles as the key checked above, so the next read finds
						' this entry. The operand defaults to Igual, and the last argument carries
						' the literal "InsumosGeral".
						Dim where As JoinCondition = new JoinCondition("Cod_ins", Parameters.Cod_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						' Registered before it is returned, so the condition is already part of
						' the join even if the caller does nothing more with it.
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same look-up-or-create rule as Cod_ins, keyed by "Descr_ins".
			''' </summary>
			Public ReadOnly Property Descr_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Descr_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Descr_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Descr_ins", Parameters.Descr_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Unid_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Unid_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Unid_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Unid_ins", Parameters.Unid_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Conf_ins".
			''' </summary>
			Public ReadOnly Property Conf_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Conf_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Conf_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Conf_ins", Parameters.Conf_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "QuemCad_ins".
			''' </summary>
			Public ReadOnly Property QuemCad_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("QuemCad_ins") Then
						Return DirectCast(Me._clause.JoinConditions("QuemCad_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("QuemCad_ins", Parameters.QuemCad_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "AtInat_ins".
			''' </summary>
			Public ReadOnly Property AtInat_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("AtInat_ins") Then
						Return DirectCast(Me._clause.JoinConditions("AtInat_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("AtInat_ins", Parameters.AtInat_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Tvenc_ins". After ClearJoinConditions empties the dictionary,
			''' the next read builds a new condition with the default Igual operand.
			''' </summary>
			Public ReadOnly Property Tvenc_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Tvenc_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Tvenc_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Tvenc_ins", Parameters.Tvenc_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Compra_ins".
			''' </summary>
			Public ReadOnly Property Compra_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Compra_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Compra_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Compra_ins", Parameters.Compra_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Antec_ins".
			''' </summary>
			Public ReadOnly Property Antec_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Antec_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Antec_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Antec_ins", Parameters.Antec_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Util_ins".
			''' </summary>
			Public ReadOnly Property Util_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Util_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Util_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Util_ins", Parameters.Util_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			''' <summary>
			''' Same rule, keyed by "Est_ins". As with the others, reading it alone registers a
			''' condition when none exists.
			''' </summary>
			Public ReadOnly Property Est_ins() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("Est_ins") Then
						Return DirectCast(Me._clause.JoinConditions("Est_ins"), JoinCondition)
					Else
						Dim where As JoinCondition = new JoinCondition("Est_ins", Parameters.Est_ins, "", WhereParameter.Operand.Igual, False, Nothing, "InsumosGeral")
						Me._clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

		#End Region	

			''' <summary>
			''' The only state this tear-off keeps. It holds no per-column cache, so it never needs
			''' resetting when the owning clause clears its conditions.
			''' </summary>
			Private _clause as JoinParameter
		End Class
'======================================================================================================
#End Region	

		End Class
#End Region	


End Class
