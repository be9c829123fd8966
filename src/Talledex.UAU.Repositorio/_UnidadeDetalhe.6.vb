' Part of the _UnidadeDetalhe entity, built on SqlClientEntity, that holds column references and
' builds lazily created filter parameters. The private MyFields class is plain storage: one
' UAUADODB.Field slot per column, read and written through matching properties with no logic
' between them. The nested WhereClause keeps the entity it was made for and one
' TearOffWhereParameter, created on first use. Each filter property asks that shared tear-off for
' its column's WhereParameter once, then caches it. Repeated reads therefore return the same
' object, and any filter settings made on it stay in place.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL


Partial Public MustInherit Class _UnidadeDetalhe
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field reference per column of the unit detail record. Nothing is computed
	''' or validated here: a property setter stores the value as given, Nothing included, and the
	''' getter returns whatever was last stored.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Backing fields start as Nothing and stay that way until a caller assigns them. Code
		''' reading a field before it has been set must handle Nothing.
		''' </summary>
		Private _Empresa_udt As UAUADODB.Field
		Private _Prod_udt As UAUADODB.Field
		Private _NumPer_udt As UAUADODB.Field
		Private _ComplEnd_udt As UAUADODB.Field
		Private _ReferEnd_udt As UAUADODB.Field
		Private _DiasAlugar_udt As UAUADODB.Field
		Private _PorcTaxaAdm_udt As UAUADODB.Field
		Private _ValCondominio_udt As UAUADODB.Field
		Private _CodPesCapta_udt As UAUADODB.Field
		Private _DataCapta_udt As UAUADODB.Field
		Private _UsrCad_udt As UAUADODB.Field
		Private _DataCad_udt As UAUADODB.Field
		Private _TipoContrato_udt As UAUADODB.Field
		Private _NumEdf_udt As UAUADODB.Field
		Private _NumFin_udt As UAUADODB.Field
		Private _NumBrrLogBrr_udt As UAUADODB.Field
		Private _NumLogrLogBrr_udt As UAUADODB.Field
		Private _Anuncio_udt As UAUADODB.Field
		Private _CodPesRespon_udt As UAUADODB.Field
		Private _ReterPrimAluguel_udt As UAUADODB.Field
		Private _NaoDeclaraDimob_udt As UAUADODB.Field
		''' <summary>
		''' The member name ends in "_Udt" while the others end in "_udt". Visual Basic identifiers
		''' are case-insensitive, so either spelling refers to this same member.
		''' </summary>
		Private _TipoImovel_Udt As UAUADODB.Field
		Private _Descr_udt As UAUADODB.Field
		Private _QtdeParcPrimAluguel_udt As UAUADODB.Field
		Private _PorcPrimAluguel_udt As UAUADODB.Field
		Private _QtdeAnuncio_udt As UAUADODB.Field
		Private _QtdeQuarto_udt As UAUADODB.Field
		Private _QtdeSuite_udt As UAUADODB.Field
		Private _QtdeGaragem_udt As UAUADODB.Field
		Private _TipoUnidShop_udt As UAUADODB.Field
		Private _NumLojaShop_udt As UAUADODB.Field
		Private _FrenteShop_udt As UAUADODB.Field
		Private _LarguraShop_udt As UAUADODB.Field
		Private _ProfundShop_udt As UAUADODB.Field
		Private _AreaUtilConstruida_udt As UAUADODB.Field
		Private _NumFatorLocal_udt As UAUADODB.Field
		Private _DataContrato_udt As UAUADODB.Field
		Private _UnidadesCRD_udt As UAUADODB.Field
		Private _ValorM2_udt As UAUADODB.Field
		Private _PorcentCRD_udt As UAUADODB.Field
		Private _AreaTotalConstruida_udt As UAUADODB.Field
		Private _NumEnd_udt As UAUADODB.Field
		Private _AreaTerreno_udt As UAUADODB.Field
		Private _QtdeBanheiros_udt As UAUADODB.Field
		Private _TipoImovelDAI_udt As UAUADODB.Field
		Private _NumQT_udt As UAUADODB.Field
		Private _Pavimento_udt As UAUADODB.Field
		Private _IdentificacaoOnus_udt As UAUADODB.Field
		Private _ClassificacaoDirecionamento_udt As UAUADODB.Field
		Private _StatusUnidade_udt As UAUADODB.Field
		Private _TipoUnidMultipropriedade_udt As UAUADODB.Field
		Private _NumUnidFisica_udt As UAUADODB.Field

		''' <summary>
		''' Assigns nothing, so every field of a new instance is Nothing until its property is set.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Pass-through property. The getter returns the stored reference unchanged, and the setter
		''' overwrites it with no null check or comparison against the old value.
		''' </summary>
		Public Property Empresa_udt() As UAUADODB.Field
			Get
				Return _Empresa_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_udt = Value
			End Set
		End Property

		Public Property Prod_udt() As UAUADODB.Field
			Get
				Return _Prod_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Prod_udt = Value
			End Set
		End Property

		Public Property NumPer_udt() As UAUADODB.Field
			Get
				Return _NumPer_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPer_udt = Value
			End Set
		End Property

		Public Property ComplEnd_udt() As UAUADODB.Field
			Get
				Return _ComplEnd_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ComplEnd_udt = Value
			End Set
		End Property

		Public Property ReferEnd_udt() As UAUADODB.Field
			Get
				Return _ReferEnd_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ReferEnd_udt = Value
			End Set
		End Property

		Public Property DiasAlugar_udt() As UAUADODB.Field
			Get
				Return _DiasAlugar_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DiasAlugar_udt = Value
			End Set
		End Property

		Public Property PorcTaxaAdm_udt() As UAUADODB.Field
			Get
				Return _PorcTaxaAdm_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcTaxaAdm_udt = Value
			End Set
		End Property

		Public Property ValCondominio_udt() As UAUADODB.Field
			Get
				Return _ValCondominio_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValCondominio_udt = Value
			End Set
		End Property

		Public Property CodPesCapta_udt() As UAUADODB.Field
			Get
				Return _CodPesCapta_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPesCapta_udt = Value
			End Set
		End Property

		Public Property DataCapta_udt() As UAUADODB.Field
			Get
				Return _DataCapta_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCapta_udt = Value
			End Set
		End Property

		Public Property UsrCad_udt() As UAUADODB.Field
			Get
				Return _UsrCad_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_udt = Value
			End Set
		End Property

		Public Property DataCad_udt() As UAUADODB.Field
			Get
				Return _DataCad_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_udt = Value
			End Set
		End Property

		Public Property TipoContrato_udt() As UAUADODB.Field
			Get
				Return _TipoContrato_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoContrato_udt = Value
			End Set
		End Property

		Public Property NumEdf_udt() As UAUADODB.Field
			Get
				Return _NumEdf_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumEdf_udt = Value
			End Set
		End Property

		Public Property NumFin_udt() As UAUADODB.Field
			Get
				Return _NumFin_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumFin_udt = Value
			End Set
		End Property

		Public Property NumBrrLogBrr_udt() As UAUADODB.Field
			Get
				Return _NumBrrLogBrr_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumBrrLogBrr_udt = Value
			End Set
		End Property

		Public Property NumLogrLogBrr_udt() As UAUADODB.Field
			Get
				Return _NumLogrLogBrr_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumLogrLogBrr_udt = Value
			End Set
		End Property

		Public Property Anuncio_udt() As UAUADODB.Field
			Get
				Return _Anuncio_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anuncio_udt = Value
			End Set
		End Property

		Public Property CodPesRespon_udt() As UAUADODB.Field
			Get
				Return _CodPesRespon_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPesRespon_udt = Value
			End Set
		End Property

		Public Property ReterPrimAluguel_udt() As UAUADODB.Field
			Get
				Return _ReterPrimAluguel_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ReterPrimAluguel_udt = Value
			End Set
		End Property

		Public Property NaoDeclaraDimob_udt() As UAUADODB.Field
			Get
				Return _NaoDeclaraDimob_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NaoDeclaraDimob_udt = Value
			End Set
		End Property

		''' <summary>
		''' Same pass-through pattern as the other properties; only the casing of the name differs,
		''' and that does not matter to the compiler.
		''' </summary>
		Public Property TipoImovel_Udt() As UAUADODB.Field
			Get
				Return _TipoImovel_Udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoImovel_Udt = Value
			End Set
		End Property

		Public Property Descr_udt() As UAUADODB.Field
			Get
				Return _Descr_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descr_udt = Value
			End Set
		End Property

		Public Property QtdeParcPrimAluguel_udt() As UAUADODB.Field
			Get
				Return _QtdeParcPrimAluguel_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeParcPrimAluguel_udt = Value
			End Set
		End Property

		Public Property PorcPrimAluguel_udt() As UAUADODB.Field
			Get
				Return _PorcPrimAluguel_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcPrimAluguel_udt = Value
			End Set
		End Property

		Public Property QtdeAnuncio_udt() As UAUADODB.Field
			Get
				Return _QtdeAnuncio_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeAnuncio_udt = Value
			End Set
		End Property

		Public Property QtdeQuarto_udt() As UAUADODB.Field
			Get
				Return _QtdeQuarto_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeQuarto_udt = Value
			End Set
		End Property

		Public Property QtdeSuite_udt() As UAUADODB.Field
			Get
				Return _QtdeSuite_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeSuite_udt = Value
			End Set
		End Property

		Public Property QtdeGaragem_udt() As UAUADODB.Field
			Get
				Return _QtdeGaragem_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeGaragem_udt = Value
			End Set
		End Property

		Public Property TipoUnidShop_udt() As UAUADODB.Field
			Get
				Return _TipoUnidShop_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoUnidShop_udt = Value
			End Set
		End Property

		Public Property NumLojaShop_udt() As UAUADODB.Field
			Get
				Return _NumLojaShop_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumLojaShop_udt = Value
			End Set
		End Property

		Public Property FrenteShop_udt() As UAUADODB.Field
			Get
				Return _FrenteShop_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_FrenteShop_udt = Value
			End Set
		End Property

		Public Property LarguraShop_udt() As UAUADODB.Field
			Get
				Return _LarguraShop_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_LarguraShop_udt = Value
			End Set
		End Property

		Public Property ProfundShop_udt() As UAUADODB.Field
			Get
				Return _ProfundShop_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ProfundShop_udt = Value
			End Set
		End Property

		Public Property AreaUtilConstruida_udt() As UAUADODB.Field
			Get
				Return _AreaUtilConstruida_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AreaUtilConstruida_udt = Value
			End Set
		End Property

		Public Property NumFatorLocal_udt() As UAUADODB.Field
			Get
				Return _NumFatorLocal_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumFatorLocal_udt = Value
			End Set
		End Property

		''' <summary>
		''' Stores the Field as given; the date inside it is neither converted nor checked here.
		''' </summary>
		Public Property DataContrato_udt() As UAUADODB.Field
			Get
				Return _DataContrato_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataContrato_udt = Value
			End Set
		End Property

		Public Property UnidadesCRD_udt() As UAUADODB.Field
			Get
				Return _UnidadesCRD_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UnidadesCRD_udt = Value
			End Set
		End Property

		Public Property ValorM2_udt() As UAUADODB.Field
			Get
				Return _ValorM2_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorM2_udt = Value
			End Set
		End Property

		Public Property PorcentCRD_udt() As UAUADODB.Field
			Get
				Return _PorcentCRD_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcentCRD_udt = Value
			End Set
		End Property

		Public Property AreaTotalConstruida_udt() As UAUADODB.Field
			Get
				Return _AreaTotalConstruida_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AreaTotalConstruida_udt = Value
			End Set
		End Property

		Public Property NumEnd_udt() As UAUADODB.Field
			Get
				Return _NumEnd_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumEnd_udt = Value
			End Set
		End Property

		Public Property AreaTerreno_udt() As UAUADODB.Field
			Get
				Return _AreaTerreno_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AreaTerreno_udt = Value
			End Set
		End Property

		Public Property QtdeBanheiros_udt() As UAUADODB.Field
			Get
				Return _QtdeBanheiros_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_QtdeBanheiros_udt = Value
			End Set
		End Property

		Public Property TipoImovelDAI_udt() As UAUADODB.Field
			Get
				Return _TipoImovelDAI_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoImovelDAI_udt = Value
			End Set
		End Property

		Public Property NumQT_udt() As UAUADODB.Field
			Get
				Return _NumQT_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumQT_udt = Value
			End Set
		End Property

		Public Property Pavimento_udt() As UAUADODB.Field
			Get
				Return _Pavimento_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Pavimento_udt = Value
			End Set
		End Property

		Public Property IdentificacaoOnus_udt() As UAUADODB.Field
			Get
				Return _IdentificacaoOnus_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IdentificacaoOnus_udt = Value
			End Set
		End Property

		Public Property ClassificacaoDirecionamento_udt() As UAUADODB.Field
			Get
				Return _ClassificacaoDirecionamento_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ClassificacaoDirecionamento_udt = Value
			End Set
		End Property

		Public Property StatusUnidade_udt() As UAUADODB.Field
			Get
				Return _StatusUnidade_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_StatusUnidade_udt = Value
			End Set
		End Property

		Public Property TipoUnidMultipropriedade_udt() As UAUADODB.Field
			Get
				Return _TipoUnidMultipropriedade_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoUnidMultipropriedade_udt = Value
			End Set
		End Property

		''' <summary>
		''' Pass-through like the rest, and the last column slot in this container.
		''' </summary>
		Public Property NumUnidFisica_udt() As UAUADODB.Field
			Get
				Return _NumUnidFisica_udt
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumUnidFisica_udt = Value
			End Set
		End Property

	End Class

#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' Only stores the entity reference and does not check it for Nothing. No tear-off or
		''' WhereParameter is created at construction, so an unused WhereClause costs just the one
		''' reference; everything else is built when a property is first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Lazily creates the tear-off on the first read, passing this WhereClause as its owner,
		''' and returns that same instance on every later read. Because every filter property goes
		''' through here, all parameters of one WhereClause come from a single tear-off.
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
		''' On the first read, fetches the Empresa_udt parameter from the tear-off and keeps it in
		''' _Empresa_udt_W. Later reads skip the tear-off and return that cached instance. A value
		''' or operator set on it through one read is still there on the next read.
		''' </summary>
		Public ReadOnly Property Empresa_udt() As WhereParameter 
			Get
				If _Empresa_udt_W Is Nothing Then
					_Empresa_udt_W = TearOff.Empresa_udt
				End If
				Return _Empresa_udt_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern: the tear-off is consulted only while _Prod_udt_W is
		''' Nothing, which also forces the tear-off to be created if no other property has been read
		''' yet.
		''' </summary>
		Public ReadOnly Property Prod_udt() As WhereParameter 
			Get
				If _Prod_udt_W Is Nothing Then
					_Prod_udt_W = TearOff.Prod_udt
				End If
				Return _Prod_udt_W
			End Get
		End Property

		''' <summary>
		''' Returns the cached NumPer_udt parameter. Reading it repeatedly never creates a second
		''' parameter object for this WhereClause.
		''' </summary>
		Public ReadOnly Property NumPer_udt() As WhereParameter 
			Get
				If _NumPer_udt_W Is Nothing Then
					_NumPer_udt_W = TearOff.NumPer_udt
				End If
				Return _NumPer_udt_W
			End Get
		End Property

		''' <summary>
		''' Cached per WhereClause instance. A second WhereClause built for the same entity gets its
		''' own tear-off and so its own ComplEnd_udt parameter, independent of this one.
		''' </summary>
		Public ReadOnly Property ComplEnd_udt() As WhereParameter 
			Get
				If _ComplEnd_udt_W Is Nothing Then
					_ComplEnd_udt_W = TearOff.ComplEnd_udt
				End If
				Return _ComplEnd_udt_W
			End Get
		End Property

		''' <summary>
		''' Fetched from the tear-off once and kept in _ReferEnd_udt_W. The cache is never cleared
		''' here, so the first object obtained stays in use for the life of this WhereClause.
		''' </summary>
		Public ReadOnly Property ReferEnd_udt() As WhereParameter 
			Get
				If _ReferEnd_udt_W Is Nothing Then
					_ReferEnd_udt_W = TearOff.ReferEnd_udt
				End If
				Return _ReferEnd_udt_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern for DiasAlugar_udt. The check compares with Is Nothing, so only a
		''' missing parameter triggers a fetch; an existing one with no value set is reused as is.
		''' </summary>
		Public ReadOnly Property DiasAlugar_udt() As WhereParameter 
			Get
				If _DiasAlugar_udt_W Is Nothing Then
					_DiasAlugar_udt_W = TearOff.DiasAlugar_udt
				End If
				Return _DiasAlugar_udt_W
			End Get
		End Property

		''' <summary>
		''' Lazily obtains and caches the PorcTaxaAdm_udt parameter through the shared tear-off,
		''' like the properties above.
		''' </summary>
		Public ReadOnly Property PorcTaxaAdm_udt() As WhereParameter 
			Get
				If _PorcTaxaAdm_udt_W Is Nothing Then
					_PorcTaxaAdm_udt_W = TearOff.PorcTaxaAdm_udt
				End If
				Return _PorcTaxaAdm_udt_W
			End Get
		End Property

		''' <summary>
		''' One cache slot per column, each initialised to Nothing. A slot becomes non-Nothing only
		''' when the matching property is first read. Code that walks these fields should treat
		''' Nothing as "this column has not been touched through this WhereClause".
		''' </summary>
		Private _Empresa_udt_W As WhereParameter = Nothing
		Private _Prod_udt_W As WhereParameter = Nothing
		Private _NumPer_udt_W As WhereParameter = Nothing
		Private _ComplEnd_udt_W As WhereParameter = Nothing
		Private _ReferEnd_udt_W As WhereParameter = Nothing
		Private _DiasAlugar_udt_W As WhereParameter = Nothing
		Private _PorcTaxaAdm_udt_W As WhereParameter = Nothing
		Private _ValCondominio_udt_W As WhereParameter = Nothing
		Private _CodPesCapta_udt_W As WhereParameter = Nothing
		Private _DataCapta_udt_W As WhereParameter = Nothing
		Private _UsrCad_udt_W As WhereParameter = Nothing
		Private _DataCad_udt_W As WhereParameter = Nothing
		Private _TipoContrato_udt_W As WhereParameter = Nothing
		Private _NumEdf_udt_W As WhereParameter = Nothing
		Private _NumFin_udt_W As WhereParameter = Nothing
		Private _NumBrrLogBrr_udt_W As WhereParameter = Nothing
		Private _NumLogrLogBrr_udt_W As WhereParameter = Nothing
		Private _Anuncio_udt_W As WhereParameter = Nothing
		Private _CodPesRespon_udt_W As WhereParameter = Nothing
		Private _ReterPrimAluguel_udt_W As WhereParameter = Nothing
		Private _NaoDeclaraDimob_udt_W As WhereParameter = Nothing
		''' <summary>
		''' Keeps the "_Udt" casing of its column name. Case-insensitive lookup makes it the same
		''' identifier whichever casing is written.
		''' </summary>
		Private _TipoImovel_Udt_W As WhereParameter = Nothing
		Private _Descr_udt_W As WhereParameter = Nothing
		Private _QtdeParcPrimAluguel_udt_W As WhereParameter = Nothing
		Private _PorcPrimAluguel_udt_W As WhereParameter = Nothing
		Private _QtdeAnuncio_udt_W As WhereParameter = Nothing
		Private _QtdeQuarto_udt_W As WhereParameter = Nothing
		Private _QtdeSuite_udt_W As WhereParameter = Nothing
		Private _QtdeGaragem_udt_W As WhereParameter = Nothing
		Private _TipoUnidShop_udt_W As WhereParameter = Nothing
		Private _NumLojaShop_udt_W As WhereParameter = Nothing
		Private _FrenteShop_udt_W As WhereParameter = Nothing
		Private _LarguraShop_udt_W As WhereParameter = Nothing
		Private _ProfundShop_udt_W As WhereParameter = Nothing
		Private _AreaUtilConstruida_udt_W As WhereParameter = Nothing
		Private _NumFatorLocal_udt_W As WhereParameter = Nothing
		Private _DataContrato_udt_W As WhereParameter = Nothing
		Private _UnidadesCRD_udt_W As WhereParameter = Nothing
		Private _ValorM2_udt_W As WhereParameter = Nothing
		Private _PorcentCRD_udt_W As WhereParameter = Nothing
		Private _AreaTotalConstruida_udt_W As WhereParameter = Nothing
		Private _NumEnd_udt_W As WhereParameter = Nothing
		Private _AreaTerreno_udt_W As WhereParameter = Nothing
		Private _QtdeBanheiros_udt_W As WhereParameter = Nothing
		Private _TipoImovelDAI_udt_W As WhereParameter = Nothing
		Private _NumQT_udt_W As WhereParameter = Nothing
		Private _Pavimento_udt_W As WhereParameter = Nothing
		Private _IdentificacaoOnus_udt_W As WhereParameter = Nothing
		Private _ClassificacaoDirecionamento_udt_W As WhereParameter = Nothing
		Private _StatusUnidade_udt_W As WhereParameter = Nothing
		Private _TipoUnidMultipropriedade_udt_W As WhereParameter = Nothing
		Private _NumUnidFisica_udt_W As WhereParameter = Nothing

		''' <summary>
		''' The entity passed to the constructor. It is assigned only there, so it stays the same
		''' object for the life of this WhereClause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Filled on the first read of TearOff and reused afterwards. It is Nothing until then, so
		''' code inside this class should go through the TearOff property rather than reading this
		''' field directly.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
	
    End Class	
#End Region	

End Class
