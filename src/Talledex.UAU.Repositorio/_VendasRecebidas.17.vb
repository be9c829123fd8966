' Builds and caches join conditions for one join, and keeps all of them on a single JoinParameter
' that the other members read or change, either directly or through TearOff. A JoinClause is
' created over that parameter. Each column property fetches its condition once from a
' TearOffJoinParameter, which is built lazily over the same parameter, and keeps it in a field of
' its own. AddJoinCondition builds a text key from a column parameter, which may be qualified by
' another clause's alias, and then reuses or registers the condition under that key.
' ClearJoinConditions empties the parameter's conditions and resets the cached fields, so later
' property reads fetch again.
Partial Public MustInherit Class _VendasRecebidas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Nested Join Class"
<System.Runtime.InteropServices.ComVisible(False)> _
Partial Public Class JoinClause

	''' <summary>
	''' Per-column cache for the properties below. Each field stays Nothing until its property is
	''' first read. ClearJoinConditions sets these fields back to Nothing, so after a clear a
	''' property registers a new condition.
	''' </summary>
	Private _Empresa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	''' <summary>
	''' Any field that a property caches into must also be reset in ClearJoinConditions. Otherwise,
	''' after a clear, the property would keep returning its condition from before the clear while
	''' the join parameter's conditions have been emptied.
	''' </summary>
	Private _Num_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Obra_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Contrato_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Vendedor_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Cliente_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValorTot_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Juros_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Multa_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Desconto_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _User_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _IntExt_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Data_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Status_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _UserStatus_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Acrescimo_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _PlanoIndexador_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _JurContrato_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Adiantamento_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _StatusEscritura_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _StatusCobranca_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _VlrCorretagem_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _VlrLiberarCorretor_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ReajusteAnual_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _GerarResiduo_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CarenciaAtraso_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _RetroagirIdx_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataBaseResiduo_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CorrecaoAtr_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CorrecaoProRata_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Anexos_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataCessao_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataCancel_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CodDvg_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _NumFin_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _AniversarioContr_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CobrarTaxaBol_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataCad_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _AlmoxCentral_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ObraFiscal_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _TipoVenda_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DiaRepasse_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoCurto_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoLongo_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CapProvisaoCurto_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CapProvisaoLongo_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CarenciaAtrasoCorrecao_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _AntecipaCorrecao_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CobrarJurosRecPosChave_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataIniContrato_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataFimContrato_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _TipoFianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Txt1Fianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Txt2Fianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Txt3Fianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataFianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValFianca_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _NomeSegIncendio_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ApoliceSegIncendio_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValSegIncendio_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _DataVencSegIncendio_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _MultaFracionada_Vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _AntecipaJurosLinear_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValDescontoImposto_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _PeriodoMesReajuste_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _HistLanc_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _HistLancRec_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _HistLancJurosCorrecao_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ZerarCorrecaoNegativa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _JuroAtrasoMensal_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CorrecaoCrescente_VRec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _SPEDPisCofins_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CorrecaoAtrasoPerson_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ContratoCEF_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Atividade_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoCurtoBaixa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoLongoBaixa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoCurtoCessao_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValProvisaoLongoCessao_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CapProvisaoCurtoBaixa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _CapProvisaoLongoBaixa_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _HistLancBaixaProvisao_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _Validador_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _JurosAnual_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _PeriodoMesJuros_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _ValPrestServico_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _AnteciparCorrecaoProxPer_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _RET_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _NumRet_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _NumCsf_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	''' <summary>
	''' The field list ends here, and the reset list in ClearJoinConditions ends with this same
	''' field. Keeping both lists in the same order makes a missing reset easy to spot when a column
	''' is added.
	''' </summary>
	Private _UtilizarDescUltimaParc_vrec_J As Talledex.UAU.DAL.JoinCondition = Nothing

	''' <summary>
	''' Every result-column and join-condition change made through this clause goes to this one
	''' object. Two clauses built over the same parameter share one set of conditions.
	''' </summary>
	Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	''' <summary>
	''' Holds no value until TearOff is first read.
	''' </summary>
	Private _tearOff As TearOffJoinParameter

	''' <summary>
	''' The join parameter is stored as given, with no check. AddResultColumn, ClearResultColumn,
	''' ClearJoinConditions and AddJoinCondition all dereference it, so a Nothing here fails at the
	''' first such call rather than here.
	''' </summary>
	Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
		' This is the only assignment to _joinparameter, so a clause stays bound to the same join
		' parameter for its whole life. TearOff, built later, receives this same value.
		Me._joinparameter = JParameter
	End Sub

	''' <summary>
	''' Created on first read and reused after that. It is built over the same join parameter as
	''' this clause, so conditions it makes act on the same join.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			' Each JoinClause has its own _tearOff. Two clauses over the same parameter therefore
			' build two TearOff objects and keep separate property caches, even though they share
			' that parameter's conditions.
			If _tearOff Is Nothing Then
				_tearOff = New TearOffJoinParameter(_joinparameter)
			End If
			' Later reads return the same TearOff object. ClearJoinConditions does not reset
			' _tearOff, so the object survives a clear and serves the property reads that follow
			' it.
			Return _tearOff
		End Get
	End Property

	''' <summary>
	''' Forwards to the join parameter, which decides how the name is used and whether a repeated
	''' name is allowed.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		' Nothing in this clause records the column name, so ClearJoinConditions never touches
		' result columns. Only ClearResultColumn removes them.
		_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	''' <summary>
	''' Clears only the result columns taken from the joined table. Join conditions and the cached
	''' fields are left untouched.
	''' </summary>
	Public Sub ClearResultColumn()
		' This is separate from ClearJoinConditions. A caller who wants both result columns and
		' conditions reset must call both, and either order works because neither reads state the
		' other changes.
		_joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Empties the conditions stored on the join parameter. Conditions already cached in this
	''' clause's fields are set back to Nothing; those handed to callers stay as they are.
	''' Reading a column property after this registers a new condition.
	''' </summary>
	Protected Sub ClearJoinConditions()
		' Being Protected, this runs only from code in JoinClause or a class derived from it, so
		' outside callers cannot reset the cached fields. The dictionary clear and the field
		' resets belong together: if a field were left set, its property would keep handing out a
		' condition from before the clear.
		_joinparameter.JoinConditions.Clear()
		' Each reset below pairs with one field declared above. For example, after a clear, the
		' next read of Empresa_vrec finds its field Nothing and asks TearOff again instead of
		' returning the object it cached earlier.
		_Empresa_vrec_J = Nothing
		_Num_VRec_J = Nothing
		_Obra_VRec_J = Nothing
		_Contrato_VRec_J = Nothing
		_Vendedor_VRec_J = Nothing
		_Cliente_VRec_J = Nothing
		_ValorTot_VRec_J = Nothing
		_Juros_VRec_J = Nothing
		_Multa_VRec_J = Nothing
		_Desconto_VRec_J = Nothing
		_User_VRec_J = Nothing
		_IntExt_VRec_J = Nothing
		_Data_VRec_J = Nothing
		_Status_VRec_J = Nothing
		_UserStatus_VRec_J = Nothing
		_Acrescimo_VRec_J = Nothing
		_PlanoIndexador_VRec_J = Nothing
		_JurContrato_VRec_J = Nothing
		_Adiantamento_VRec_J = Nothing
		_StatusEscritura_VRec_J = Nothing
		_StatusCobranca_VRec_J = Nothing
		_VlrCorretagem_VRec_J = Nothing
		_VlrLiberarCorretor_VRec_J = Nothing
		_ReajusteAnual_VRec_J = Nothing
		_GerarResiduo_VRec_J = Nothing
		_CarenciaAtraso_VRec_J = Nothing
		_RetroagirIdx_VRec_J = Nothing
		_DataBaseResiduo_Vrec_J = Nothing
		_CorrecaoAtr_VRec_J = Nothing
		_CorrecaoProRata_VRec_J = Nothing
		_Anexos_Vrec_J = Nothing
		_DataCessao_Vrec_J = Nothing
		_DataCancel_Vrec_J = Nothing
		_CodDvg_Vrec_J = Nothing
		_NumFin_Vrec_J = Nothing
		_AniversarioContr_Vrec_J = Nothing
		_CobrarTaxaBol_Vrec_J = Nothing
		_DataCad_Vrec_J = Nothing
		_AlmoxCentral_Vrec_J = Nothing
		_ObraFiscal_Vrec_J = Nothing
		_TipoVenda_VRec_J = Nothing
		_DiaRepasse_VRec_J = Nothing
		_ValProvisaoCurto_Vrec_J = Nothing
		_ValProvisaoLongo_VRec_J = Nothing
		_CapProvisaoCurto_Vrec_J = Nothing
		_CapProvisaoLongo_Vrec_J = Nothing
		_CarenciaAtrasoCorrecao_Vrec_J = Nothing
		_AntecipaCorrecao_Vrec_J = Nothing
		_CobrarJurosRecPosChave_Vrec_J = Nothing
		_DataIniContrato_Vrec_J = Nothing
		_DataFimContrato_Vrec_J = Nothing
		_TipoFianca_vrec_J = Nothing
		_Txt1Fianca_vrec_J = Nothing
		_Txt2Fianca_vrec_J = Nothing
		_Txt3Fianca_vrec_J = Nothing
		_DataFianca_vrec_J = Nothing
		_ValFianca_vrec_J = Nothing
		_NomeSegIncendio_vrec_J = Nothing
		_ApoliceSegIncendio_vrec_J = Nothing
		_ValSegIncendio_vrec_J = Nothing
		_DataVencSegIncendio_vrec_J = Nothing
		_MultaFracionada_Vrec_J = Nothing
		_AntecipaJurosLinear_vrec_J = Nothing
		_ValDescontoImposto_vrec_J = Nothing
		_PeriodoMesReajuste_vrec_J = Nothing
		_HistLanc_vrec_J = Nothing
		_HistLancRec_vrec_J = Nothing
		_HistLancJurosCorrecao_vrec_J = Nothing
		_ZerarCorrecaoNegativa_vrec_J = Nothing
		_JuroAtrasoMensal_vrec_J = Nothing
		_CorrecaoCrescente_VRec_J = Nothing
		_SPEDPisCofins_vrec_J = Nothing
		_CorrecaoAtrasoPerson_vrec_J = Nothing
		_ContratoCEF_vrec_J = Nothing
		_Atividade_vrec_J = Nothing
		_ValProvisaoCurtoBaixa_vrec_J = Nothing
		_ValProvisaoLongoBaixa_vrec_J = Nothing
		_ValProvisaoCurtoCessao_vrec_J = Nothing
		_ValProvisaoLongoCessao_vrec_J = Nothing
		_CapProvisaoCurtoBaixa_vrec_J = Nothing
		_CapProvisaoLongoBaixa_vrec_J = Nothing
		_HistLancBaixaProvisao_vrec_J = Nothing
		_Validador_vrec_J = Nothing
		_JurosAnual_vrec_J = Nothing
		_PeriodoMesJuros_vrec_J = Nothing
		_ValPrestServico_vrec_J = Nothing
		_AnteciparCorrecaoProxPer_vrec_J = Nothing
		_RET_vrec_J = Nothing
		_NumRet_vrec_J = Nothing
		_NumCsf_vrec_J = Nothing
		' This is the last reset and matches the last declared field. A field added later needs
		' its own line here.
		_UtilizarDescUltimaParc_vrec_J = Nothing
	End Sub

	''' <summary>
	''' Returns the join condition for one column of this join, creating and registering it only on
	''' first request. A second call that resolves to the same column name gets back the condition
	''' already stored, so the join parameter never holds two entries for one column. The returned
	''' object is the one kept in JoinConditions, so changes to it change the join.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

		' ColumnName is both the dictionary key for the lookup and the column text handed to a new
		' JoinCondition, so the stored key and the condition's column always agree.
		Dim ColumnName As String
		' ColumnParameter must not be Nothing, because its Name is read on both branches.
		If FromJoinClause Is Nothing Then
			' Without a source clause the key is the bare parameter name less its "@".
			' "Empresa_vrec" and "[v1].[Empresa_vrec]" are therefore different keys and give two
			' separate conditions.
			ColumnName = ColumnParameter.Name.Replace("@", "")
		Else
			' Qualifies the column with the joined alias of the other clause, in square brackets.
			' For example, parameter "@Empresa_vrec" with alias "v1" gives "[v1].[Empresa_vrec]".
			' Replace strips every "@", not only a leading one. The alias is read from the other
			' clause's join parameter, so that clause must have been built with one.
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If

		Dim JoinCond As Talledex.UAU.DAL.JoinCondition
		' The lookup is by exact string, so the key depends on how the name was built above. A
		' name built another way, with other brackets or case, misses this entry and adds a new
		' one.
		If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			' On this branch the Operand argument is ignored. If the first call for a column used
			' Equal and a later call for the same ColumnName passes another operand, the later
			' call gets back the Equal condition unchanged.
			JoinCond = _joinparameter.JoinConditions(ColumnName)
		Else
            ' Reached only when the key is new. Later calls find this condition again only if
            ' _joinparameter.AddJoinCondition files it under the same ColumnName.
            JoinCond = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            ' Operand takes effect only here, when the condition is first created. The empty
            ' string, False and the two Nothing arguments are the same for every condition this
            ' method builds.
            _joinparameter.AddJoinCondition(JoinCond)
		End If
		' The returned condition may be a new one or one registered earlier. Callers cannot tell
		' which from the return value.
		Return JoinCond
	End Function

	''' <summary>
	''' Each column property follows one pattern. The first read fetches the condition from TearOff
	''' and keeps it in the matching field, and later reads return that same object. If TearOff
	''' gives back Nothing, the next read asks again.
	''' </summary>
	Public ReadOnly Property Empresa_vrec As Talledex.UAU.DAL.JoinCondition
		Get
			' The check looks only at this field, not at JoinConditions. Whatever else happens to
			' the parameter's conditions, the property keeps returning its cached object until
			' ClearJoinConditions sets the field back to Nothing.
			If _Empresa_vrec_J Is Nothing Then
				' Reading TearOff here builds the TearOff object on the first property read of
				' this clause, if TearOff has not been read yet.
				_Empresa_vrec_J = TearOff.Empresa_vrec
			End If
			' Example: the first read finds the field Nothing, calls TearOff.Empresa_vrec once and
			' stores the result. A second read skips TearOff and returns that stored object.
			Return _Empresa_vrec_J
		End Get
	End Property

	''' <summary>
	''' Each property reads only its own field and its own TearOff member, so reading Num_VRec
	''' leaves every other cached field as it was.
	''' </summary>
	Public ReadOnly Property Num_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			' The field starts as Nothing from its declaration, so the first read on a newly
			' constructed clause always reaches TearOff.
			If _Num_VRec_J Is Nothing Then
				_Num_VRec_J = TearOff.Num_VRec
			End If
			Return _Num_VRec_J
		End Get
	End Property

	Public ReadOnly Property Obra_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Obra_VRec_J Is Nothing Then
				_Obra_VRec_J = TearOff.Obra_VRec
			End If
			Return _Obra_VRec_J
		End Get
	End Property

	''' <summary>
	''' Repeated reads return the same reference. A change made to the condition through one read is
	''' therefore seen through any later read of this property on the same clause.
	''' </summary>
	Public ReadOnly Property Contrato_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Contrato_VRec_J Is Nothing Then
				_Contrato_VRec_J = TearOff.Contrato_VRec
			End If
			Return _Contrato_VRec_J
		End Get
	End Property

	Public ReadOnly Property Vendedor_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Vendedor_VRec_J Is Nothing Then
				_Vendedor_VRec_J = TearOff.Vendedor_VRec
			End If
			Return _Vendedor_VRec_J
		End Get
	End Property

	Public ReadOnly Property Cliente_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Cliente_VRec_J Is Nothing Then
				_Cliente_VRec_J = TearOff.Cliente_VRec
			End If
			Return _Cliente_VRec_J
		End Get
	End Property

	''' <summary>
	''' The cache belongs to the clause instance. Another JoinClause reading ValorTot_VRec fills its
	''' own field and leaves this one untouched.
	''' </summary>
	Public ReadOnly Property ValorTot_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _ValorTot_VRec_J Is Nothing Then
				_ValorTot_VRec_J = TearOff.ValorTot_VRec
			End If
			Return _ValorTot_VRec_J
		End Get
	End Property

	Public ReadOnly Property Juros_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Juros_VRec_J Is Nothing Then
				_Juros_VRec_J = TearOff.Juros_VRec
			End If
			Return _Juros_VRec_J
		End Get
	End Property

	Public ReadOnly Property Multa_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Multa_VRec_J Is Nothing Then
				_Multa_VRec_J = TearOff.Multa_VRec
			End If
			Return _Multa_VRec_J
		End Get
	End Property

	Public ReadOnly Property Desconto_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Desconto_VRec_J Is Nothing Then
				_Desconto_VRec_J = TearOff.Desconto_VRec
			End If
			Return _Desconto_VRec_J
		End Get
	End Property

	''' <summary>
	''' Apart from ClearJoinConditions, this getter is the only code that assigns _User_VRec_J, so
	''' the field holds either Nothing or whatever TearOff.User_VRec last returned.
	''' </summary>
	Public ReadOnly Property User_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _User_VRec_J Is Nothing Then
				_User_VRec_J = TearOff.User_VRec
			End If
			Return _User_VRec_J
		End Get
	End Property

	Public ReadOnly Property IntExt_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _IntExt_VRec_J Is Nothing Then
				_IntExt_VRec_J = TearOff.IntExt_VRec
			End If
			Return _IntExt_VRec_J
		End Get
	End Property

	Public ReadOnly Property Data_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Data_VRec_J Is Nothing Then
				_Data_VRec_J = TearOff.Data_VRec
			End If
			Return _Data_VRec_J
		End Get
	End Property

	''' <summary>
	''' Status_VRec and UserStatus_VRec use separate fields and separate TearOff members. Despite
	''' the similar names, reading one never fills or reuses the other.
	''' </summary>
	Public ReadOnly Property Status_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Status_VRec_J Is Nothing Then
				_Status_VRec_J = TearOff.Status_VRec
			End If
			Return _Status_VRec_J
		End Get
	End Property

	Public ReadOnly Property UserStatus_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _UserStatus_VRec_J Is Nothing Then
				_UserStatus_VRec_J = TearOff.UserStatus_VRec
			End If
			Return _UserStatus_VRec_J
		End Get
	End Property

	Public ReadOnly Property Acrescimo_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Acrescimo_VRec_J Is Nothing Then
				_Acrescimo_VRec_J = TearOff.Acrescimo_VRec
			End If
			Return _Acrescimo_VRec_J
		End Get
	End Property

	Public ReadOnly Property PlanoIndexador_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _PlanoIndexador_VRec_J Is Nothing Then
				_PlanoIndexador_VRec_J = TearOff.PlanoIndexador_VRec
			End If
			Return _PlanoIndexador_VRec_J
		End Get
	End Property

	Public ReadOnly Property JurContrato_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _JurContrato_VRec_J Is Nothing Then
				_JurContrato_VRec_J = TearOff.JurContrato_VRec
			End If
			Return _JurContrato_VRec_J
		End Get
	End Property

	Public ReadOnly Property Adiantamento_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Adiantamento_VRec_J Is Nothing Then
				_Adiantamento_VRec_J = TearOff.Adiantamento_VRec
			End If
			Return _Adiantamento_VRec_J
		End Get
	End Property

	Public ReadOnly Property StatusEscritura_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _StatusEscritura_VRec_J Is Nothing Then
				_StatusEscritura_VRec_J = TearOff.StatusEscritura_VRec
			End If
			Return _StatusEscritura_VRec_J
		End Get
	End Property

	Public ReadOnly Property StatusCobranca_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _StatusCobranca_VRec_J Is Nothing Then
				_StatusCobranca_VRec_J = TearOff.StatusCobranca_VRec
			End If
			Return _StatusCobranca_VRec_J
		End Get
	End Property

	Public ReadOnly Property VlrCorretagem_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _VlrCorretagem_VRec_J Is Nothing Then
				_VlrCorretagem_VRec_J = TearOff.VlrCorretagem_VRec
			End If
			Return _VlrCorretagem_VRec_J
		End Get
	End Property

	Public ReadOnly Property VlrLiberarCorretor_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _VlrLiberarCorretor_VRec_J Is Nothing Then
				_VlrLiberarCorretor_VRec_J = TearOff.VlrLiberarCorretor_VRec
			End If
			Return _VlrLiberarCorretor_VRec_J
		End Get
	End Property

	''' <summary>
	''' The test is a reference check with Is Nothing, so any object TearOff returns is cached as it
	''' stands, whatever its content.
	''' </summary>
	Public ReadOnly Property ReajusteAnual_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _ReajusteAnual_VRec_J Is Nothing Then
				_ReajusteAnual_VRec_J = TearOff.ReajusteAnual_VRec
			End If
			Return _ReajusteAnual_VRec_J
		End Get
	End Property

	Public ReadOnly Property GerarResiduo_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _GerarResiduo_VRec_J Is Nothing Then
				_GerarResiduo_VRec_J = TearOff.GerarResiduo_VRec
			End If
			Return _GerarResiduo_VRec_J
		End Get
	End Property

	Public ReadOnly Property CarenciaAtraso_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CarenciaAtraso_VRec_J Is Nothing Then
				_CarenciaAtraso_VRec_J = TearOff.CarenciaAtraso_VRec
			End If
			Return _CarenciaAtraso_VRec_J
		End Get
	End Property

	Public ReadOnly Property RetroagirIdx_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _RetroagirIdx_VRec_J Is Nothing Then
				_RetroagirIdx_VRec_J = TearOff.RetroagirIdx_VRec
			End If
			Return _RetroagirIdx_VRec_J
		End Get
	End Property

	''' <summary>
	''' This name ends in _Vrec rather than _VRec. VB identifiers ignore case, so the casing changes
	''' nothing about how the property, its field or the TearOff member behave.
	''' </summary>
	Public ReadOnly Property DataBaseResiduo_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataBaseResiduo_Vrec_J Is Nothing Then
				_DataBaseResiduo_Vrec_J = TearOff.DataBaseResiduo_Vrec
			End If
			Return _DataBaseResiduo_Vrec_J
		End Get
	End Property

	Public ReadOnly Property CorrecaoAtr_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CorrecaoAtr_VRec_J Is Nothing Then
				_CorrecaoAtr_VRec_J = TearOff.CorrecaoAtr_VRec
			End If
			Return _CorrecaoAtr_VRec_J
		End Get
	End Property

	Public ReadOnly Property CorrecaoProRata_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CorrecaoProRata_VRec_J Is Nothing Then
				_CorrecaoProRata_VRec_J = TearOff.CorrecaoProRata_VRec
			End If
			Return _CorrecaoProRata_VRec_J
		End Get
	End Property

	Public ReadOnly Property Anexos_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Anexos_Vrec_J Is Nothing Then
				_Anexos_Vrec_J = TearOff.Anexos_Vrec
			End If
			Return _Anexos_Vrec_J
		End Get
	End Property

	Public ReadOnly Property DataCessao_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataCessao_Vrec_J Is Nothing Then
				_DataCessao_Vrec_J = TearOff.DataCessao_Vrec
			End If
			Return _DataCessao_Vrec_J
		End Get
	End Property

	Public ReadOnly Property DataCancel_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataCancel_Vrec_J Is Nothing Then
				_DataCancel_Vrec_J = TearOff.DataCancel_Vrec
			End If
			Return _DataCancel_Vrec_J
		End Get
	End Property

	Public ReadOnly Property CodDvg_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CodDvg_Vrec_J Is Nothing Then
				_CodDvg_Vrec_J = TearOff.CodDvg_Vrec
			End If
			Return _CodDvg_Vrec_J
		End Get
	End Property

	''' <summary>
	''' No argument reaches TearOff from here. The column is chosen only by which TearOff member the
	''' getter reads.
	''' </summary>
	Public ReadOnly Property NumFin_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _NumFin_Vrec_J Is Nothing Then
				_NumFin_Vrec_J = TearOff.NumFin_Vrec
			End If
			Return _NumFin_Vrec_J
		End Get
	End Property

	Public ReadOnly Property AniversarioContr_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _AniversarioContr_Vrec_J Is Nothing Then
				_AniversarioContr_Vrec_J = TearOff.AniversarioContr_Vrec
			End If
			Return _AniversarioContr_Vrec_J
		End Get
	End Property

	Public ReadOnly Property CobrarTaxaBol_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CobrarTaxaBol_Vrec_J Is Nothing Then
				_CobrarTaxaBol_Vrec_J = TearOff.CobrarTaxaBol_Vrec
			End If
			Return _CobrarTaxaBol_Vrec_J
		End Get
	End Property

	Public ReadOnly Property DataCad_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataCad_Vrec_J Is Nothing Then
				_DataCad_Vrec_J = TearOff.DataCad_Vrec
			End If
			Return _DataCad_Vrec_J
		End Get
	End Property

	Public ReadOnly Property AlmoxCentral_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _AlmoxCentral_Vrec_J Is Nothing Then
				_AlmoxCentral_Vrec_J = TearOff.AlmoxCentral_Vrec
			End If
			Return _AlmoxCentral_Vrec_J
		End Get
	End Property

	Public ReadOnly Property ObraFiscal_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _ObraFiscal_Vrec_J Is Nothing Then
				_ObraFiscal_Vrec_J = TearOff.ObraFiscal_Vrec
			End If
			Return _ObraFiscal_Vrec_J
		End Get
	End Property

	Public ReadOnly Property TipoVenda_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _TipoVenda_VRec_J Is Nothing Then
				_TipoVenda_VRec_J = TearOff.TipoVenda_VRec
			End If
			Return _TipoVenda_VRec_J
		End Get
	End Property

	Public ReadOnly Property DiaRepasse_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DiaRepasse_VRec_J Is Nothing Then
				_DiaRepasse_VRec_J = TearOff.DiaRepasse_VRec
			End If
			Return _DiaRepasse_VRec_J
		End Get
	End Property

	''' <summary>
	''' ValProvisaoCurto_Vrec and ValProvisaoLongo_VRec below differ in suffix casing as well as in
	''' name. Each still has its own field and its own TearOff member.
	''' </summary>
	Public ReadOnly Property ValProvisaoCurto_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _ValProvisaoCurto_Vrec_J Is Nothing Then
				_ValProvisaoCurto_Vrec_J = TearOff.ValProvisaoCurto_Vrec
			End If
			Return _ValProvisaoCurto_Vrec_J
		End Get
	End Property

	Public ReadOnly Property ValProvisaoLongo_VRec As Talledex.UAU.DAL.JoinCondition
		Get
			If _ValProvisaoLongo_VRec_J Is Nothing Then
				_ValProvisaoLongo_VRec_J = TearOff.ValProvisaoLongo_VRec
			End If
			Return _ValProvisaoLongo_VRec_J
		End Get
	End Property

	Public ReadOnly Property CapProvisaoCurto_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CapProvisaoCurto_Vrec_J Is Nothing Then
				_CapProvisaoCurto_Vrec_J = TearOff.CapProvisaoCurto_Vrec
			End If
			Return _CapProvisaoCurto_Vrec_J
		End Get
	End Property

	Public ReadOnly Property CapProvisaoLongo_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CapProvisaoLongo_Vrec_J Is Nothing Then
				_CapProvisaoLongo_Vrec_J = TearOff.CapProvisaoLongo_Vrec
			End If
			Return _CapProvisaoLongo_Vrec_J
		End Get
	End Property

	''' <summary>
	''' The field _CarenciaAtrasoCorrecao_Vrec_J is separate from _CarenciaAtraso_VRec_J. Reading
	''' this property never fills the shorter-named one, and the reverse is also true.
	''' </summary>
	Public ReadOnly Property CarenciaAtrasoCorrecao_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CarenciaAtrasoCorrecao_Vrec_J Is Nothing Then
				_CarenciaAtrasoCorrecao_Vrec_J = TearOff.CarenciaAtrasoCorrecao_Vrec
			End If
			Return _CarenciaAtrasoCorrecao_Vrec_J
		End Get
	End Property

	Public ReadOnly Property AntecipaCorrecao_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _AntecipaCorrecao_Vrec_J Is Nothing Then
				_AntecipaCorrecao_Vrec_J = TearOff.AntecipaCorrecao_Vrec
			End If
			Return _AntecipaCorrecao_Vrec_J
		End Get
	End Property

	Public ReadOnly Property CobrarJurosRecPosChave_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _CobrarJurosRecPosChave_Vrec_J Is Nothing Then
				_CobrarJurosRecPosChave_Vrec_J = TearOff.CobrarJurosRecPosChave_Vrec
			End If
			Return _CobrarJurosRecPosChave_Vrec_J
		End Get
	End Property

	Public ReadOnly Property DataIniContrato_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataIniContrato_Vrec_J Is Nothing Then
				_DataIniContrato_Vrec_J = TearOff.DataIniContrato_Vrec
			End If
			Return _DataIniContrato_Vrec_J
		End Get
	End Property

	''' <summary>
	''' DataIniContrato_Vrec and DataFimContrato_Vrec cache into separate fields. Reading both
	''' leaves two separately held objects on this clause, each reset on its own by
	''' ClearJoinConditions.
	''' </summary>
	Public ReadOnly Property DataFimContrato_Vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _DataFimContrato_Vrec_J Is Nothing Then
				_DataFimContrato_Vrec_J = TearOff.DataFimContrato_Vrec
			End If
			Return _DataFimContrato_Vrec_J
		End Get
	End Property

	''' <summary>
	''' From here on the suffix is written in lower case as vrec. The getter follows the same
	''' fetch-once pattern as the properties above.
	''' </summary>
	Public ReadOnly Property TipoFianca_vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _TipoFianca_vrec_J Is Nothing Then
				_TipoFianca_vrec_J = TearOff.TipoFianca_vrec
			End If
			Return _TipoFianca_vrec_J
		End Get
	End Property

	Public ReadOnly Property Txt1Fianca_vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Txt1Fianca_vrec_J Is Nothing Then
				_Txt1Fianca_vrec_J = TearOff.Txt1Fianca_vrec
			End If
			Return _Txt1Fianca_vrec_J
		End Get
	End Property

	''' <summary>
	''' This is the last property in the block. ClearJoinConditions clears its field like the
	''' others, so the first read after a clear goes back to TearOff.Txt2Fianca_vrec.
	''' </summary>
	Public ReadOnly Property Txt2Fianca_vrec As Talledex.UAU.DAL.JoinCondition
		Get
			If _Txt2Fianca_vrec_J Is Nothing Then
				_Txt2Fianca_vrec_J = TearOff.Txt2Fianca_vrec
			End If
			Return _Txt2Fianca_vrec_J
		End Get
	End Property

End Class 
#End Region

End Class
