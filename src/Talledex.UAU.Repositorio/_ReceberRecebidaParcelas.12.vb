' Gives the abstract _ReceberRecebidaParcelas entity, which derives from SqlClientEntity, two
' nested helpers: a WhereClause that hands out one WhereParameter filter per column, and a private
' MyFields class holding one UAUADODB.Field per column. A WhereClause is built around a
' BusinessEntity and creates its single TearOffWhereParameter the first time it is used. Each
' column property then pulls its parameter from that object once and caches it in its own backing
' field. Control therefore runs from the column property to TearOff to the matching TearOff
' member, and only on that column's first read. MyFields does no work of its own: each property
' reads or writes the underscore-prefixed member of the same name. Neither class needs calls in a
' set order, since every lazy read creates what it needs.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _ReceberRecebidaParcelas
	Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class WhereClause

		''' <summary>
		''' Backing fields for the per-column filters. Each one stays Nothing until its property
		''' is first read, so a WhereClause holds parameter objects only for the columns a
		''' caller has actually touched.
		''' </summary>
		Private _Num_rrc_W As WhereParameter = Nothing
		''' <summary>
		''' Each backing field is named after its property with _W appended, and each getter tests
		''' and fills only its own field. Keep that pairing exact when adding or renaming a column,
		''' or a getter will cache into the wrong slot.
		''' </summary>
		Private _Empresa_prc_W As WhereParameter = Nothing
		Private _Obra_Prc_W As WhereParameter = Nothing
		Private _NumVend_prc_W As WhereParameter = Nothing
		Private _ValorCorrecao_prcVenda_W As WhereParameter = Nothing
		Private _ValorCorrecaoAtr_prcVenda_W As WhereParameter = Nothing
		Private _ValorJurosParc_prcVenda_W As WhereParameter = Nothing
		Private _ValorMulta_prcVenda_W As WhereParameter = Nothing
		Private _ValorJuros_prcVenda_W As WhereParameter = Nothing
		Private _ValorAcres_prcVenda_W As WhereParameter = Nothing
		Private _ValorDesconto_prcVenda_W As WhereParameter = Nothing
		Private _VlrDescAdiant_prcVenda_W As WhereParameter = Nothing
		Private _ValDescontoCusta_prc_W As WhereParameter = Nothing
		Private _ValDescontoImposto_prc_W As WhereParameter = Nothing
		Private _VlCorrecaoEmb_prcVenda_W As WhereParameter = Nothing
		Private _ValorResiduo_Prc_W As WhereParameter = Nothing
		Private _Valor_PrcVenda_W As WhereParameter = Nothing
		Private _Tipo_Prc_W As WhereParameter = Nothing
		Private _NumParc_prc_W As WhereParameter = Nothing
		Private _NumParcGer_prc_W As WhereParameter = Nothing
		Private _IdxReaj_Prc_W As WhereParameter = Nothing
		Private _Multa_ven_W As WhereParameter = Nothing
		Private _MultaFracionada_ven_W As WhereParameter = Nothing
		Private _Juros_ven_W As WhereParameter = Nothing
		Private _ComoParc_Prc_W As WhereParameter = Nothing
		Private _TotParc_Prc_W As WhereParameter = Nothing
		Private _ValorTaxaBol_Prc_W As WhereParameter = Nothing
		Private _JurosParc_Prc_W As WhereParameter = Nothing
		Private _AmortParc_Prc_W As WhereParameter = Nothing
		Private _GrupoIdx_Prc_W As WhereParameter = Nothing
		''' <summary>
		''' Date-named columns use the same WhereParameter type as the numeric and flag columns
		''' around them, so nothing at this level tells them apart by column type.
		''' </summary>
		Private _Data_Prc_W As WhereParameter = Nothing
		Private _DataCad_ven_W As WhereParameter = Nothing
		Private _Data_ven_W As WhereParameter = Nothing
		Private _DataCancel_ven_W As WhereParameter = Nothing
		Private _DataCessao_ven_W As WhereParameter = Nothing
		Private _DtIdxParc_Prc_W As WhereParameter = Nothing
		Private _DtJurParc_Prc_W As WhereParameter = Nothing
		Private _DataPror_prc_W As WhereParameter = Nothing
		Private _DtParc_Prc_W As WhereParameter = Nothing
		Private _BegEndParc_Prc_W As WhereParameter = Nothing
		Private _CobrarMulta_prc_W As WhereParameter = Nothing
		Private _CobrarCorrecao_prc_W As WhereParameter = Nothing
		Private _CobrarJurosAtr_prc_W As WhereParameter = Nothing
		Private _ValPrincipalReal_PrcVenda_W As WhereParameter = Nothing
		Private _ValJurosReal_PrcVenda_W As WhereParameter = Nothing
		Private _Cliente_Prc_W As WhereParameter = Nothing
		Private _NomeCliente_ven_W As WhereParameter = Nothing
		Private _Calculado_ven_W As WhereParameter = Nothing
		Private _TIPO_ven_W As WhereParameter = Nothing
		Private _Cap_Prc_W As WhereParameter = Nothing
		Private _CapCorrecaoAtr_Prc_W As WhereParameter = Nothing
		Private _CapJuros_Prc_W As WhereParameter = Nothing
		Private _CapCorrecao_Prc_W As WhereParameter = Nothing
		Private _CapMulta_Prc_W As WhereParameter = Nothing
		Private _CapJurosAtr_Prc_W As WhereParameter = Nothing
		Private _CapAcrescimo_Prc_W As WhereParameter = Nothing
		Private _CapDesconto_Prc_W As WhereParameter = Nothing
		Private _CapDescontoAntec_Prc_W As WhereParameter = Nothing
		Private _CapTaxaBol_prc_W As WhereParameter = Nothing
		Private _CapDescontoCusta_prc_W As WhereParameter = Nothing
		Private _ObraFiscal_Ven_W As WhereParameter = Nothing
		Private _ValorTot_Ven_W As WhereParameter = Nothing
		Private _VlrVendLiq_Ven_W As WhereParameter = Nothing
		Private _ValorDeposito_Venda_W As WhereParameter = Nothing
		Private _AntecipaJurosLinear_ven_W As WhereParameter = Nothing
		Private _PeriodoMesReajuste_ven_W As WhereParameter = Nothing
		Private _ZerarCorrecaoNegativa_ven_W As WhereParameter = Nothing
		Private _JuroAtrasoMensal_ven_W As WhereParameter = Nothing
		Private _CapRepasse_Prc_W As WhereParameter = Nothing
		Private _CorrecaoCrescente_ven_W As WhereParameter = Nothing
		Private _Data_Dep_W As WhereParameter = Nothing
		Private _SPEDPisCofins_ven_W As WhereParameter = Nothing
		Private _ValProvisaoCurto_Ven_W As WhereParameter = Nothing
		Private _ValProvisaoLongo_Ven_W As WhereParameter = Nothing
		Private _CorrecaoAtrasoPerson_ven_W As WhereParameter = Nothing
		Private _VlrPrincipal_PrcVenda_W As WhereParameter = Nothing
		Private _PorcSegJuros_prc_W As WhereParameter = Nothing
		Private _DataSegJuros_prc_W As WhereParameter = Nothing
		Private _CarenciaAtraso_prc_W As WhereParameter = Nothing
		Private _CarenciaAtrasoCorrecao_prc_W As WhereParameter = Nothing
		Private _CobrarJurosProRata_prc_W As WhereParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_prc_W As WhereParameter = Nothing
		Private _StatusVenda_ven_W As WhereParameter = Nothing
		Private _JurosAnual_ven_W As WhereParameter = Nothing
		Private _PeriodoMesJuros_ven_W As WhereParameter = Nothing
		Private _ParcelaReceberExcluidaVendaCancelada_prc_W As WhereParameter = Nothing
		Private _VlrDistDescAntecipAVP_W As WhereParameter = Nothing
		Private _DataProrrogacao_Prc_W As WhereParameter = Nothing
		Private _NumCtp_Prc_W As WhereParameter = Nothing
		Private _DataCad_Prc_W As WhereParameter = Nothing
		Private _DataIniPeriodoAluguel_Prc_W As WhereParameter = Nothing
		Private _FechouVenda_prc_W As WhereParameter = Nothing
		Private _DataCadastro_prc_W As WhereParameter = Nothing
		Private _DataVisao_prc_W As WhereParameter = Nothing
		''' <summary>
		''' The entity this set of filters belongs to. The constructor sets it once and nothing
		''' here reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Built on the first read of TearOff and then kept for as long as this WhereClause
		''' lives.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' The entity is stored exactly as given, with no check for Nothing.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' No TearOff or column parameter is created here. Construction only records the
			' entity, so building a WhereClause that is never queried costs one field write.
			Me._entity = entity
		End Sub

		''' <summary>
		''' One shared TearOffWhereParameter per clause. Every column property below takes its
		''' parameter from it, and it is handed Me, so it is bound to this WhereClause and not
		''' to any other.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created lazily, so a WhereClause whose filters are never read never builds
				' one.
				If _tearOff Is Nothing Then
					' Passing Me lets the TearOffWhereParameter reach back to this clause. In
					' single-threaded use this line runs at most once per clause, because the
					' field is set before any later read can find it Nothing.
					_tearOff = New TearOffWhereParameter(Me)
				End If

				' Later reads skip the If and return the cached instance, so all column properties
				' of one clause draw from the same object. For example, reading Num_rrc and then
				' Obra_Prc creates one TearOffWhereParameter, not two.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every column property follows this pattern. The first read asks TearOff for the
		''' parameter and caches it in the backing field, and later reads return that same
		''' object. Because of the cache, a value or operator a caller sets on the returned
		''' parameter is still there on the next read, whatever TearOff might return on a later
		''' call.
		''' </summary>
		Public ReadOnly Property Num_rrc() As WhereParameter
			Get
				' Nothing here means the parameter has not been requested yet. There is no
				' setter, so once a parameter is cached it cannot be replaced from outside,
				' and only a new WhereClause starts with a fresh one.
				If _Num_rrc_W Is Nothing Then
					' Goes through the TearOff property rather than _tearOff. Because of that, the
					' first column read on a clause also creates the TearOffWhereParameter if no
					' earlier read has done so.
					_Num_rrc_W = TearOff.Num_rrc
				End If
				Return _Num_rrc_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as Num_rrc but with its own backing field, so reading Num_rrc neither
		''' creates nor touches the Empresa_prc parameter, and the reverse holds too.
		''' </summary>
		Public ReadOnly Property Empresa_prc() As WhereParameter
			Get
				If _Empresa_prc_W Is Nothing Then
					_Empresa_prc_W = TearOff.Empresa_prc
				End If
				Return _Empresa_prc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Prc() As WhereParameter
			Get
				If _Obra_Prc_W Is Nothing Then
					' Each getter asks TearOff for the member with its own name. A mismatched name
					' on this line would silently cache another column's parameter under Obra_Prc.
					_Obra_Prc_W = TearOff.Obra_Prc
				End If
				Return _Obra_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumVend_prc() As WhereParameter
			Get
				If _NumVend_prc_W Is Nothing Then
					_NumVend_prc_W = TearOff.NumVend_prc
				End If
				Return _NumVend_prc_W
			End Get
		End Property

		Public ReadOnly Property ValorCorrecao_prcVenda() As WhereParameter
			Get
				If _ValorCorrecao_prcVenda_W Is Nothing Then
					' Worked trace: on the first read _ValorCorrecao_prcVenda_W is Nothing, so
					' TearOff.ValorCorrecao_prcVenda is fetched and stored. On the second read the
					' field is set, this line is skipped and the stored object is returned.
					_ValorCorrecao_prcVenda_W = TearOff.ValorCorrecao_prcVenda
				End If
				Return _ValorCorrecao_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorCorrecaoAtr_prcVenda() As WhereParameter
			Get
				If _ValorCorrecaoAtr_prcVenda_W Is Nothing Then
					_ValorCorrecaoAtr_prcVenda_W = TearOff.ValorCorrecaoAtr_prcVenda
				End If
				Return _ValorCorrecaoAtr_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorJurosParc_prcVenda() As WhereParameter
			Get
				If _ValorJurosParc_prcVenda_W Is Nothing Then
					_ValorJurosParc_prcVenda_W = TearOff.ValorJurosParc_prcVenda
				End If
				Return _ValorJurosParc_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorMulta_prcVenda() As WhereParameter
			Get
				If _ValorMulta_prcVenda_W Is Nothing Then
					' If the TearOff member ever returned Nothing, the field would stay Nothing
					' and the next read would ask TearOff again instead of caching an empty
					' result.
					_ValorMulta_prcVenda_W = TearOff.ValorMulta_prcVenda
				End If
				Return _ValorMulta_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorJuros_prcVenda() As WhereParameter
			Get
				If _ValorJuros_prcVenda_W Is Nothing Then
					_ValorJuros_prcVenda_W = TearOff.ValorJuros_prcVenda
				End If
				Return _ValorJuros_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorAcres_prcVenda() As WhereParameter
			Get
				If _ValorAcres_prcVenda_W Is Nothing Then
					_ValorAcres_prcVenda_W = TearOff.ValorAcres_prcVenda
				End If
				Return _ValorAcres_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorDesconto_prcVenda() As WhereParameter
			Get
				If _ValorDesconto_prcVenda_W Is Nothing Then
					' Only columns that have been read hold a parameter. In a clause where only
					' ValorDesconto_prcVenda was read, this is the single non-Nothing column field
					' and the others stay Nothing.
					_ValorDesconto_prcVenda_W = TearOff.ValorDesconto_prcVenda
				End If
				Return _ValorDesconto_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property VlrDescAdiant_prcVenda() As WhereParameter
			Get
				If _VlrDescAdiant_prcVenda_W Is Nothing Then
					_VlrDescAdiant_prcVenda_W = TearOff.VlrDescAdiant_prcVenda
				End If
				Return _VlrDescAdiant_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoCusta_prc() As WhereParameter
			Get
				If _ValDescontoCusta_prc_W Is Nothing Then
					_ValDescontoCusta_prc_W = TearOff.ValDescontoCusta_prc
				End If
				Return _ValDescontoCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property ValDescontoImposto_prc() As WhereParameter
			Get
				If _ValDescontoImposto_prc_W Is Nothing Then
					' Reading a filter just to inspect it still creates and caches it, because the
					' getter cannot tell an inspection from a read made to configure the filter.
					_ValDescontoImposto_prc_W = TearOff.ValDescontoImposto_prc
				End If
				Return _ValDescontoImposto_prc_W
			End Get
		End Property

		Public ReadOnly Property VlCorrecaoEmb_prcVenda() As WhereParameter
			Get
				If _VlCorrecaoEmb_prcVenda_W Is Nothing Then
					_VlCorrecaoEmb_prcVenda_W = TearOff.VlCorrecaoEmb_prcVenda
				End If
				Return _VlCorrecaoEmb_prcVenda_W
			End Get
		End Property

		Public ReadOnly Property ValorResiduo_Prc() As WhereParameter
			Get
				If _ValorResiduo_Prc_W Is Nothing Then
					_ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
				End If
				Return _ValorResiduo_Prc_W
			End Get
		End Property

		Public ReadOnly Property Valor_PrcVenda() As WhereParameter
			Get
				If _Valor_PrcVenda_W Is Nothing Then
					' Valor_PrcVenda and VlrPrincipal_PrcVenda are separate backing fields. A
					' filter obtained from one has no link to the cache of the other.
					_Valor_PrcVenda_W = TearOff.Valor_PrcVenda
				End If
				Return _Valor_PrcVenda_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Prc() As WhereParameter
			Get
				If _Tipo_Prc_W Is Nothing Then
					' The getter has no side effects beyond filling this field and possibly
					' creating the TearOff. Reading Tipo_Prc repeatedly is therefore cheap after
					' the first call.
					_Tipo_Prc_W = TearOff.Tipo_Prc
				End If
				Return _Tipo_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_prc() As WhereParameter
			Get
				If _NumParc_prc_W Is Nothing Then
					_NumParc_prc_W = TearOff.NumParc_prc
				End If
				Return _NumParc_prc_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_prc() As WhereParameter
			Get
				If _NumParcGer_prc_W Is Nothing Then
					' NumParc_prc and NumParcGer_prc are cached independently. Setting up one of
					' them leaves the other at Nothing until it is read.
					_NumParcGer_prc_W = TearOff.NumParcGer_prc
				End If
				Return _NumParcGer_prc_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_Prc() As WhereParameter
			Get
				If _IdxReaj_Prc_W Is Nothing Then
					_IdxReaj_Prc_W = TearOff.IdxReaj_Prc
				End If
				Return _IdxReaj_Prc_W
			End Get
		End Property

		Public ReadOnly Property Multa_ven() As WhereParameter
			Get
				If _Multa_ven_W Is Nothing Then
					_Multa_ven_W = TearOff.Multa_ven
				End If
				Return _Multa_ven_W
			End Get
		End Property

		Public ReadOnly Property MultaFracionada_ven() As WhereParameter
			Get
				If _MultaFracionada_ven_W Is Nothing Then
					_MultaFracionada_ven_W = TearOff.MultaFracionada_ven
				End If
				Return _MultaFracionada_ven_W
			End Get
		End Property

		Public ReadOnly Property Juros_ven() As WhereParameter
			Get
				If _Juros_ven_W Is Nothing Then
					' Juros_ven, JurosParc_Prc and ValorJuros_prcVenda each have their own cache,
					' so a filter on one leaves the other two untouched.
					_Juros_ven_W = TearOff.Juros_ven
				End If
				Return _Juros_ven_W
			End Get
		End Property

		Public ReadOnly Property ComoParc_Prc() As WhereParameter
			Get
				If _ComoParc_Prc_W Is Nothing Then
					_ComoParc_Prc_W = TearOff.ComoParc_Prc
				End If
				Return _ComoParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property TotParc_Prc() As WhereParameter
			Get
				If _TotParc_Prc_W Is Nothing Then
					' Because there is no setter, code outside this class cannot put Nothing back
					' into _TotParc_Prc_W. Once read, the column keeps its parameter for the life
					' of the clause.
					_TotParc_Prc_W = TearOff.TotParc_Prc
				End If
				Return _TotParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property ValorTaxaBol_Prc() As WhereParameter
			Get
				If _ValorTaxaBol_Prc_W Is Nothing Then
					_ValorTaxaBol_Prc_W = TearOff.ValorTaxaBol_Prc
				End If
				Return _ValorTaxaBol_Prc_W
			End Get
		End Property

		Public ReadOnly Property JurosParc_Prc() As WhereParameter
			Get
				If _JurosParc_Prc_W Is Nothing Then
					_JurosParc_Prc_W = TearOff.JurosParc_Prc
				End If
				Return _JurosParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property AmortParc_Prc() As WhereParameter
			Get
				If _AmortParc_Prc_W Is Nothing Then
					' The TearOff member name must match the property name exactly. The compiler
					' will not catch a case where two getters are wired to the same TearOff
					' member.
					_AmortParc_Prc_W = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_Prc() As WhereParameter
			Get
				If _GrupoIdx_Prc_W Is Nothing Then
					' Every shown column getter follows this identical check, fetch and return
					' sequence. A change to the caching rule has to be repeated in each one to
					' keep them consistent.
					_GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_W
			End Get
		End Property

	End Class

#End Region

	Partial Private Class MyFields

		''' <summary>
		''' A plain get/set pair, repeated unchanged for every column below. A Value of Nothing
		''' is stored as is, with no validation.
		''' </summary>
		Public Property ZerarCorrecaoNegativa_ven() As UAUADODB.Field
			Get
				' MyFields is Private, so only code inside _ReceberRecebidaParcelas reaches these
				' properties. The getter returns whatever the member holds, which is Nothing if
				' the setter was never called or was given Nothing, so callers should check before
				' using the Field.
				Return Me._ZerarCorrecaoNegativa_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Replaces the stored reference outright. Nothing checks that the Field given
				' belongs to the matching column, and nothing is notified of the change.
				Me._ZerarCorrecaoNegativa_ven = Value
			End Set
		End Property

		Public Property JuroAtrasoMensal_ven() As UAUADODB.Field
			Get
				Return Me._JuroAtrasoMensal_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Like every setter here, it accepts any Field, including one already stored under
				' another property. Both properties would then return that same object.
				Me._JuroAtrasoMensal_ven = Value
			End Set
		End Property

		Public Property CapRepasse_Prc() As UAUADODB.Field
			Get
				Return Me._CapRepasse_Prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CapRepasse_Prc = Value
			End Set
		End Property

		Public Property CorrecaoCrescente_ven() As UAUADODB.Field
			Get
				Return Me._CorrecaoCrescente_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CorrecaoCrescente_ven = Value
			End Set
		End Property

		Public Property Data_Dep() As UAUADODB.Field
			Get
				' Data_Dep ends in _Dep rather than _ven or _prc, but it is stored and returned
				' exactly like every other column in this class.
				Return Me._Data_Dep
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._Data_Dep = Value
			End Set
		End Property

		Public Property SPEDPisCofins_ven() As UAUADODB.Field
			Get
				Return Me._SPEDPisCofins_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._SPEDPisCofins_ven = Value
			End Set
		End Property

		Public Property ValProvisaoCurto_Ven() As UAUADODB.Field
			Get
				Return Me._ValProvisaoCurto_Ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' ValProvisaoCurto_Ven and ValProvisaoLongo_Ven live in separate members. Setting
				' one leaves the other as it was.
				Me._ValProvisaoCurto_Ven = Value
			End Set
		End Property

		Public Property ValProvisaoLongo_Ven() As UAUADODB.Field
			Get
				Return Me._ValProvisaoLongo_Ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ValProvisaoLongo_Ven = Value
			End Set
		End Property

		Public Property CorrecaoAtrasoPerson_ven() As UAUADODB.Field
			Get
				Return Me._CorrecaoAtrasoPerson_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CorrecaoAtrasoPerson_ven = Value
			End Set
		End Property

		Public Property VlrPrincipal_PrcVenda() As UAUADODB.Field
			Get
				Return Me._VlrPrincipal_PrcVenda
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Reading VlrPrincipal_PrcVenda returns the last Field assigned here and no
				' earlier one. There is no history of previous assignments.
				Me._VlrPrincipal_PrcVenda = Value
			End Set
		End Property

		Public Property PorcSegJuros_prc() As UAUADODB.Field
			Get
				Return Me._PorcSegJuros_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._PorcSegJuros_prc = Value
			End Set
		End Property

		Public Property DataSegJuros_prc() As UAUADODB.Field
			Get
				Return Me._DataSegJuros_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' A date column and its rate companion PorcSegJuros_prc are set independently, so
				' nothing here keeps the two consistent with each other.
				Me._DataSegJuros_prc = Value
			End Set
		End Property

		Public Property CarenciaAtraso_prc() As UAUADODB.Field
			Get
				Return Me._CarenciaAtraso_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc are distinct pairs. Assigning
				' to one does not populate the other.
				Me._CarenciaAtraso_prc = Value
			End Set
		End Property

		Public Property CarenciaAtrasoCorrecao_prc() As UAUADODB.Field
			Get
				Return Me._CarenciaAtrasoCorrecao_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CarenciaAtrasoCorrecao_prc = Value
			End Set
		End Property

		Public Property CobrarJurosProRata_prc() As UAUADODB.Field
			Get
				Return Me._CobrarJurosProRata_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' The pro-rata flag and its first-month variant below are separate members, and
				' each must be assigned on its own.
				Me._CobrarJurosProRata_prc = Value
			End Set
		End Property

		Public Property CobrarJurosProRataPrimeiroMes_prc() As UAUADODB.Field
			Get
				Return Me._CobrarJurosProRataPrimeiroMes_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CobrarJurosProRataPrimeiroMes_prc = Value
			End Set
		End Property

		Public Property StatusVenda_ven() As UAUADODB.Field
			Get
				Return Me._StatusVenda_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' The getter and setter do no conversion. Interpreting the status value is left to
				' whoever reads the Field.
				Me._StatusVenda_ven = Value
			End Set
		End Property

		Public Property JurosAnual_ven() As UAUADODB.Field
			Get
				Return Me._JurosAnual_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._JurosAnual_ven = Value
			End Set
		End Property

		Public Property PeriodoMesJuros_ven() As UAUADODB.Field
			Get
				Return Me._PeriodoMesJuros_ven
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._PeriodoMesJuros_ven = Value
			End Set
		End Property

		Public Property ParcelaReceberExcluidaVendaCancelada_prc() As UAUADODB.Field
			Get
				' The long name is used unchanged for the property and its member. Renaming one
				' without the other breaks this get/set pair.
				Return Me._ParcelaReceberExcluidaVendaCancelada_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._ParcelaReceberExcluidaVendaCancelada_prc = Value
			End Set
		End Property

		Public Property VlrDistDescAntecipAVP() As UAUADODB.Field
			Get
				Return Me._VlrDistDescAntecipAVP
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Unlike its neighbours, this column name has no _ven or _prc suffix, but the
				' accessor pair is otherwise identical.
				Me._VlrDistDescAntecipAVP = Value
			End Set
		End Property

		Public Property DataProrrogacao_Prc() As UAUADODB.Field
			Get
				Return Me._DataProrrogacao_Prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' DataProrrogacao_Prc is its own member here, separate from any other
				' prorrogation-named column. A Field stored under it is returned only by this
				' property.
				Me._DataProrrogacao_Prc = Value
			End Set
		End Property

		Public Property NumCtp_Prc() As UAUADODB.Field
			Get
				Return Me._NumCtp_Prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumCtp_Prc = Value
			End Set
		End Property

		Public Property DataCad_Prc() As UAUADODB.Field
			Get
				Return Me._DataCad_Prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' DataCad_Prc and DataCadastro_prc further down are distinct properties with
				' distinct members. Assigning a Field to one does not fill the other.
				Me._DataCad_Prc = Value
			End Set
		End Property

		Public Property DataIniPeriodoAluguel_Prc() As UAUADODB.Field
			Get
				Return Me._DataIniPeriodoAluguel_Prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._DataIniPeriodoAluguel_Prc = Value
			End Set
		End Property

		Public Property FechouVenda_prc() As UAUADODB.Field
			Get
				Return Me._FechouVenda_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' No default value is supplied. Until a Field is assigned, this property reads as
				' Nothing like all the others.
				Me._FechouVenda_prc = Value
			End Set
		End Property

		Public Property DataCadastro_prc() As UAUADODB.Field
			Get
				Return Me._DataCadastro_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Despite the similar meaning suggested by the name, this setter writes only
				' _DataCadastro_prc and leaves _DataCad_Prc unchanged.
				Me._DataCadastro_prc = Value
			End Set
		End Property

		Public Property DataVisao_prc() As UAUADODB.Field
			Get
				Return Me._DataVisao_prc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' Get and Set are symmetric: the Field assigned here is exactly what the getter
				' returns, until another assignment replaces it.
				Me._DataVisao_prc = Value
			End Set
		End Property

	End Class

End Class
