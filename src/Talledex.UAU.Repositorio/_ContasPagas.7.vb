' Gives _ContasPagas two nested helpers. A private MyFields holder keeps one UAUADODB.Field per
' column behind plain get/set properties. A WhereClause hands out one WhereParameter per column
' for building filters. Built from a BusinessEntity, the WhereClause creates a single
' TearOffWhereParameter bound to itself on first need. Each column property asks that shared
' tear-off for its parameter once and keeps it in a private _W field. Control runs from caller to
' column property to cached field, then TearOff and the tear-off member, and back. No call order
' is required, since everything is created on demand.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasPagas
	Inherits SqlClientEntity

	#Region "MyFields Class"
	Partial Private Class MyFields

		''' <summary>
		''' Plain pass-through with no validation and no copy. Assigning Nothing clears the
		''' binding, and a later read then returns Nothing. All properties below behave the same
		''' way.
		''' </summary>
		Public Property ObraProc_Pag As UAUADODB.Field
			Get
				Return _ObraProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObraProc_Pag = value
			End Set
		End Property

		''' <summary>
		''' Each property reads and writes only its own backing field, so binding BancoProc_Pag
		''' leaves ObraProc_Pag and every other column as they were; replacing one Field never
		''' shifts or clears another.
		''' </summary>
		Public Property BancoProc_Pag As UAUADODB.Field
			Get
				Return _BancoProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_BancoProc_Pag = value
			End Set
		End Property

		Public Property NumChq_Pag As UAUADODB.Field
			Get
				Return _NumChq_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumChq_Pag = value
			End Set
		End Property

		Public Property Cap_Pag As UAUADODB.Field
			Get
				Return _Cap_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Cap_Pag = value
			End Set
		End Property

		Public Property CodForn_Pag As UAUADODB.Field
			Get
				Return _CodForn_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodForn_Pag = value
			End Set
		End Property

		Public Property Conta_Pag As UAUADODB.Field
			Get
				Return _Conta_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Conta_Pag = value
			End Set
		End Property

		Public Property User_Pag As UAUADODB.Field
			Get
				Return _User_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_User_Pag = value
			End Set
		End Property

		''' <summary>
		''' DataProc_Pag is typed UAUADODB.Field exactly like ValorProc_Pag, ObsPag_Pag and the
		''' rest, so the compiler does not tell one column's kind from another; code reading a
		''' binding has to know what the bound Field holds.
		''' </summary>
		Public Property DataProc_Pag As UAUADODB.Field
			Get
				Return _DataProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataProc_Pag = value
			End Set
		End Property

		Public Property TipoProc_Pag As UAUADODB.Field
			Get
				Return _TipoProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoProc_Pag = value
			End Set
		End Property

		Public Property DataEmissao_Pag As UAUADODB.Field
			Get
				Return _DataEmissao_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataEmissao_Pag = value
			End Set
		End Property

		Public Property ValorProc_Pag As UAUADODB.Field
			Get
				Return _ValorProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ValorProc_Pag = value
			End Set
		End Property

		Public Property ProvisaoProc_Pag As UAUADODB.Field
			Get
				Return _ProvisaoProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ProvisaoProc_Pag = value
			End Set
		End Property

		Public Property DocFiscal_Pag As UAUADODB.Field
			Get
				Return _DocFiscal_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DocFiscal_Pag = value
			End Set
		End Property

		Public Property Status_Pag As UAUADODB.Field
			Get
				Return _Status_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Status_Pag = value
			End Set
		End Property

		Public Property PrioProc_Pag As UAUADODB.Field
			Get
				Return _PrioProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PrioProc_Pag = value
			End Set
		End Property

		''' <summary>
		''' UsrConfDt_Pag, UsrConfVl_Pag and UsrConfQdade_Pag are three separate bindings with
		''' separate backing fields; setting one does not set the other two, so code that wants all
		''' three bound must assign each of them.
		''' </summary>
		Public Property UsrConfDt_Pag As UAUADODB.Field
			Get
				Return _UsrConfDt_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrConfDt_Pag = value
			End Set
		End Property

		Public Property UsrConfVl_Pag As UAUADODB.Field
			Get
				Return _UsrConfVl_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrConfVl_Pag = value
			End Set
		End Property

		Public Property UsrConfQdade_Pag As UAUADODB.Field
			Get
				Return _UsrConfQdade_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrConfQdade_Pag = value
			End Set
		End Property

		Public Property ConfProc_Pag As UAUADODB.Field
			Get
				Return _ConfProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ConfProc_Pag = value
			End Set
		End Property

		Public Property TipoChq_Pag As UAUADODB.Field
			Get
				Return _TipoChq_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoChq_Pag = value
			End Set
		End Property

		Public Property ChqNome_Pag As UAUADODB.Field
			Get
				Return _ChqNome_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ChqNome_Pag = value
			End Set
		End Property

		Public Property AcrescParc_Pag As UAUADODB.Field
			Get
				Return _AcrescParc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AcrescParc_Pag = value
			End Set
		End Property

		Public Property DescParc_Pag As UAUADODB.Field
			Get
				Return _DescParc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DescParc_Pag = value
			End Set
		End Property

		Public Property IntExt_Pag As UAUADODB.Field
			Get
				Return _IntExt_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IntExt_Pag = value
			End Set
		End Property

		Public Property ObrFiscal_Pag As UAUADODB.Field
			Get
				Return _ObrFiscal_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObrFiscal_Pag = value
			End Set
		End Property

		''' <summary>
		''' MyFields is Private inside _ContasPagas, so only code of _ContasPagas and its nested
		''' types can reach these properties, whatever their own Public modifier says.
		''' </summary>
		Public Property DataConfDt_Pag As UAUADODB.Field
			Get
				Return _DataConfDt_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataConfDt_Pag = value
			End Set
		End Property

		Public Property DataConfVl_Pag As UAUADODB.Field
			Get
				Return _DataConfVl_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataConfVl_Pag = value
			End Set
		End Property

		Public Property DataConfQdade_Pag As UAUADODB.Field
			Get
				Return _DataConfQdade_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataConfQdade_Pag = value
			End Set
		End Property

		Public Property ObsPag_Pag As UAUADODB.Field
			Get
				Return _ObsPag_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsPag_Pag = value
			End Set
		End Property

		Public Property ObsEntreg_Pag As UAUADODB.Field
			Get
				Return _ObsEntreg_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ObsEntreg_Pag = value
			End Set
		End Property

		Public Property DtDocFisc_Pag As UAUADODB.Field
			Get
				Return _DtDocFisc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DtDocFisc_Pag = value
			End Set
		End Property

		Public Property NumFiscal_Pag As UAUADODB.Field
			Get
				Return _NumFiscal_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumFiscal_Pag = value
			End Set
		End Property

		Public Property NumCot_Pag As UAUADODB.Field
			Get
				Return _NumCot_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumCot_Pag = value
			End Set
		End Property

		Public Property EndEntr_Pag As UAUADODB.Field
			Get
				Return _EndEntr_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EndEntr_Pag = value
			End Set
		End Property

		Public Property Endpag_Pag As UAUADODB.Field
			Get
				Return _Endpag_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Endpag_Pag = value
			End Set
		End Property

		Public Property CodMed_Pag As UAUADODB.Field
			Get
				Return _CodMed_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodMed_Pag = value
			End Set
		End Property

		Public Property Contrato_Pag As UAUADODB.Field
			Get
				Return _Contrato_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Contrato_Pag = value
			End Set
		End Property

		Public Property EmpPaga_Pag As UAUADODB.Field
			Get
				Return _EmpPaga_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpPaga_Pag = value
			End Set
		End Property

		Public Property EmpFatura_Pag As UAUADODB.Field
			Get
				Return _EmpFatura_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpFatura_Pag = value
			End Set
		End Property

		Public Property OrdemCompra_Pag As UAUADODB.Field
			Get
				Return _OrdemCompra_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_OrdemCompra_Pag = value
			End Set
		End Property

		Public Property CategProc_Pag As UAUADODB.Field
			Get
				Return _CategProc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CategProc_Pag = value
			End Set
		End Property

		Public Property HistLanc_Pag As UAUADODB.Field
			Get
				Return _HistLanc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_HistLanc_Pag = value
			End Set
		End Property

		Public Property CategMovFin_Pag As UAUADODB.Field
			Get
				Return _CategMovFin_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CategMovFin_Pag = value
			End Set
		End Property

		''' <summary>
		''' Visual Basic ignores case in identifiers, so _Anexos_pag and a spelling such as
		''' _Anexos_Pag name the same member; the lower-case suffix here and on the later _pag
		''' properties cannot be used to declare a second, separate member.
		''' </summary>
		Public Property Anexos_pag As UAUADODB.Field
			Get
				Return _Anexos_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Anexos_pag = value
			End Set
		End Property

		Public Property NumEnt_Pag As UAUADODB.Field
			Get
				Return _NumEnt_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumEnt_Pag = value
			End Set
		End Property

		Public Property DataVencParc_Pag As UAUADODB.Field
			Get
				Return _DataVencParc_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataVencParc_Pag = value
			End Set
		End Property

		Public Property HistLancPago_Pag As UAUADODB.Field
			Get
				Return _HistLancPago_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_HistLancPago_Pag = value
			End Set
		End Property

		Public Property AutenticaPgtoElet_Pag As UAUADODB.Field
			Get
				Return _AutenticaPgtoElet_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_AutenticaPgtoElet_Pag = value
			End Set
		End Property

		Public Property TipoPagParc_pag As UAUADODB.Field
			Get
				Return _TipoPagParc_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_TipoPagParc_pag = value
			End Set
		End Property

		Public Property StatusBoleto_pag As UAUADODB.Field
			Get
				Return _StatusBoleto_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_StatusBoleto_pag = value
			End Set
		End Property

		Public Property CodigoBarra_pag As UAUADODB.Field
			Get
				Return _CodigoBarra_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodigoBarra_pag = value
			End Set
		End Property

		Public Property NossoNumero_pag As UAUADODB.Field
			Get
				Return _NossoNumero_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NossoNumero_pag = value
			End Set
		End Property

		Public Property DataPag_pag As UAUADODB.Field
			Get
				Return _DataPag_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataPag_pag = value
			End Set
		End Property

		Public Property ConvenioConta_pag As UAUADODB.Field
			Get
				Return _ConvenioConta_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_ConvenioConta_pag = value
			End Set
		End Property

		Public Property DataAprovEmissao_pag As UAUADODB.Field
			Get
				Return _DataAprovEmissao_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataAprovEmissao_pag = value
			End Set
		End Property

		Public Property UsrAprovEmissao_pag As UAUADODB.Field
			Get
				Return _UsrAprovEmissao_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrAprovEmissao_pag = value
			End Set
		End Property

		Public Property DataInicioCorrecao_Pag As UAUADODB.Field
			Get
				Return _DataInicioCorrecao_Pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataInicioCorrecao_Pag = value
			End Set
		End Property

		Public Property IndiceReajuste_pag As UAUADODB.Field
			Get
				Return _IndiceReajuste_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_IndiceReajuste_pag = value
			End Set
		End Property

		Public Property EnviadoComoRiscoSacado_pag As UAUADODB.Field
			Get
				Return _EnviadoComoRiscoSacado_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EnviadoComoRiscoSacado_pag = value
			End Set
		End Property

		Public Property CodPesNovoBeneficiario_pag As UAUADODB.Field
			Get
				Return _CodPesNovoBeneficiario_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodPesNovoBeneficiario_pag = value
			End Set
		End Property

		''' <summary>
		''' The setter makes no comparison, so assigning the Field already stored changes nothing
		''' and assigning a different one simply overwrites the reference; nothing here keeps the
		''' previous binding.
		''' </summary>
		Public Property PixCopiaCola_pag As UAUADODB.Field
			Get
				Return _PixCopiaCola_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PixCopiaCola_pag = value
			End Set
		End Property

		Public Property PixTxid_pag As UAUADODB.Field
			Get
				Return _PixTxid_pag
			End Get
			Set(ByVal value As UAUADODB.Field)
				_PixTxid_pag = value
			End Set
		End Property
	End Class
	#End Region

	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> Partial Public Class WhereClause

		''' <summary>
		''' Assigned only in the constructor and never reassigned by the members here, so one
		''' WhereClause stays tied to the same BusinessEntity for its whole life.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Holds one TearOffWhereParameter for the whole WhereClause. Every column property
		''' draws its WhereParameter from this single instance, never from a fresh one per
		''' property.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Constructing a WhereClause only records the entity. No TearOffWhereParameter and no
		''' WhereParameter exists until a column property or TearOff is first read, so an unused
		''' WhereClause allocates no filters.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' Stored exactly as passed; there is no check here, so Nothing is kept as Nothing.
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			' _tearOff is only ever assigned a new object here, so after the first read it is
			' never Nothing again and every later read returns the same instance.
			If _tearOff Is Nothing Then
				' The tear-off is given this WhereClause, not the entity. Anything it needs
				' from the entity has to come through the WhereClause it receives.
				_tearOff = New TearOffWhereParameter(Me)
			End If

			' TearOffWhereParameter is tested with Is Nothing above, so it is a reference type; a
			' caller that keeps this object and a column property read later work with the same
			' tear-off.
			Return _tearOff
		End Get
		End Property

		''' <summary>
		''' Every column filter follows the same pattern. On its first read it asks TearOff for
		''' the WhereParameter and keeps it in the matching _W field. Later reads return that
		''' same object, so whatever a caller sets on it is still there when the property is
		''' read again. If TearOff hands back Nothing, the cache stays Nothing and the next read
		''' asks TearOff again.
		''' </summary>
		Public ReadOnly Property NumProc_Pag() As WhereParameter
			Get
				' The cached field is tested before TearOff is touched. Without this test
				' every read would fetch from TearOff again, and whether that gives the same
				' object as before would depend on TearOffWhereParameter rather than on this
				' class.
				If _NumProc_Pag_W Is Nothing Then
					' Worked trace of a first read: _NumProc_Pag_W is Nothing, so TearOff runs;
					' _tearOff is Nothing too, so a new TearOffWhereParameter is built with Me;
					' its NumProc_Pag is read and stored here, and that object goes back to the
					' caller. A second read skips both steps and returns the stored object.
					_NumProc_Pag_W = TearOff.NumProc_Pag
				End If
				Return _NumProc_Pag_W
			End Get
		End Property

		''' <summary>
		''' The three filters NumProc_Pag, Empresa_pag and NumParc_Pag each cache on their own.
		''' Reading one of them does not create the others, so a query that uses only one column
		''' leaves the other two Nothing.
		''' </summary>
		Public ReadOnly Property Empresa_pag() As WhereParameter
			Get
				If _Empresa_pag_W Is Nothing Then
					' Visual Basic resolves TearOff.Empresa_pag without regard to case, so the
					' lower-case suffix binds to the tear-off member of that name however it is
					' capitalised there.
					_Empresa_pag_W = TearOff.Empresa_pag
				End If
				Return _Empresa_pag_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Pag() As WhereParameter
			Get
				If _NumParc_Pag_W Is Nothing Then
					' If NumProc_Pag was read first, _tearOff already exists, so this first read
					' of NumParc_Pag creates nothing new on the WhereClause side: it only fetches
					' the tear-off's NumParc_Pag and stores it.
					_NumParc_Pag_W = TearOff.NumParc_Pag
				End If
				Return _NumParc_Pag_W
			End Get
		End Property

		Public ReadOnly Property ObraProc_Pag() As WhereParameter
			Get
				If _ObraProc_Pag_W Is Nothing Then
					' Each getter checks only its own _W field, so the order of first reads does
					' not matter; if ObraProc_Pag is the first column read, this getter is the one
					' that causes the tear-off to be created.
					_ObraProc_Pag_W = TearOff.ObraProc_Pag
				End If
				Return _ObraProc_Pag_W
			End Get
		End Property

		Public ReadOnly Property BancoProc_Pag() As WhereParameter
			Get
				If _BancoProc_Pag_W Is Nothing Then
					_BancoProc_Pag_W = TearOff.BancoProc_Pag
				End If
				Return _BancoProc_Pag_W
			End Get
		End Property

		Public ReadOnly Property NumChq_Pag() As WhereParameter
			Get
				If _NumChq_Pag_W Is Nothing Then
					' There is no setter and the _W fields are private, so once a WhereParameter
					' is cached no caller can swap or reset it; getting a fresh set of filters
					' needs a new WhereClause.
					_NumChq_Pag_W = TearOff.NumChq_Pag
				End If
				Return _NumChq_Pag_W
			End Get
		End Property

		Public ReadOnly Property Cap_Pag() As WhereParameter
			Get
				If _Cap_Pag_W Is Nothing Then
					_Cap_Pag_W = TearOff.Cap_Pag
				End If
				Return _Cap_Pag_W
			End Get
		End Property

		Public ReadOnly Property CodForn_Pag() As WhereParameter
			Get
				If _CodForn_Pag_W Is Nothing Then
					' Counting the work: reading CodForn_Pag ten times builds at most one tear-off
					' and calls TearOff.CodForn_Pag once, as long as that call returns an object;
					' reading five different columns once each builds one tear-off and fills five
					' _W fields.
					_CodForn_Pag_W = TearOff.CodForn_Pag
				End If
				Return _CodForn_Pag_W
			End Get
		End Property

		Public ReadOnly Property Conta_Pag() As WhereParameter
			Get
				If _Conta_Pag_W Is Nothing Then
					_Conta_Pag_W = TearOff.Conta_Pag
				End If
				Return _Conta_Pag_W
			End Get
		End Property

		Public ReadOnly Property User_Pag() As WhereParameter
			Get
				If _User_Pag_W Is Nothing Then
					' The fetch happens only on the Nothing path, so if TearOff.User_Pag throws,
					' _User_Pag_W stays Nothing and the next read tries again, while a tear-off
					' created before the failure is kept.
					_User_Pag_W = TearOff.User_Pag
				End If
				Return _User_Pag_W
			End Get
		End Property

		Public ReadOnly Property DataProc_Pag() As WhereParameter
			Get
				If _DataProc_Pag_W Is Nothing Then
					_DataProc_Pag_W = TearOff.DataProc_Pag
				End If
				Return _DataProc_Pag_W
			End Get
		End Property

		Public ReadOnly Property TipoProc_Pag() As WhereParameter
			Get
				If _TipoProc_Pag_W Is Nothing Then
					' WhereParameter is compared with Is Nothing, so it is a reference type, and
					' the object returned here is the very one held in the cache rather than a
					' copy.
					_TipoProc_Pag_W = TearOff.TipoProc_Pag
				End If
				Return _TipoProc_Pag_W
			End Get
		End Property

		Public ReadOnly Property DataEmissao_Pag() As WhereParameter
			Get
				If _DataEmissao_Pag_W Is Nothing Then
					_DataEmissao_Pag_W = TearOff.DataEmissao_Pag
				End If
				Return _DataEmissao_Pag_W
			End Get
		End Property

		Public ReadOnly Property ValorProc_Pag() As WhereParameter
			Get
				If _ValorProc_Pag_W Is Nothing Then
					_ValorProc_Pag_W = TearOff.ValorProc_Pag
				End If
				Return _ValorProc_Pag_W
			End Get
		End Property

		Public ReadOnly Property ProvisaoProc_Pag() As WhereParameter
			Get
				If _ProvisaoProc_Pag_W Is Nothing Then
					' The test comes before any use of TearOff; if the two were swapped, even
					' reads served from the cache would force the tear-off into existence.
					_ProvisaoProc_Pag_W = TearOff.ProvisaoProc_Pag
				End If
				Return _ProvisaoProc_Pag_W
			End Get
		End Property

		#Region "WhereParameter TearOff's"
		''' <summary>
		''' The explicit = Nothing matches the default for reference fields. A field becomes
		''' non-Nothing through the first read of the column property of the same name, and it
		''' then keeps that WhereParameter for the life of this WhereClause.
		''' </summary>
		Private _NumProc_Pag_W As WhereParameter = Nothing
		''' <summary>
		''' Each field name is its column property's name plus _W in the same capitalisation, which
		''' keeps the pairing easy to search even though Visual Basic would accept any case.
		''' </summary>
		Private _Empresa_pag_W As WhereParameter = Nothing
		Private _NumParc_Pag_W As WhereParameter = Nothing
		''' <summary>
		''' TearOff never writes any _W field; each one is filled only by a getter assigning the
		''' same-named tear-off member, so caching one column leaves every other _W field Nothing.
		''' </summary>
		Private _ObraProc_Pag_W As WhereParameter = Nothing
		Private _BancoProc_Pag_W As WhereParameter = Nothing
		Private _NumChq_Pag_W As WhereParameter = Nothing
		Private _Cap_Pag_W As WhereParameter = Nothing
		Private _CodForn_Pag_W As WhereParameter = Nothing
		Private _Conta_Pag_W As WhereParameter = Nothing
		Private _User_Pag_W As WhereParameter = Nothing
		Private _DataProc_Pag_W As WhereParameter = Nothing
		Private _TipoProc_Pag_W As WhereParameter = Nothing
		Private _DataEmissao_Pag_W As WhereParameter = Nothing
		Private _ValorProc_Pag_W As WhereParameter = Nothing
		Private _ProvisaoProc_Pag_W As WhereParameter = Nothing
		Private _DocFiscal_Pag_W As WhereParameter = Nothing
		Private _Status_Pag_W As WhereParameter = Nothing
		Private _PrioProc_Pag_W As WhereParameter = Nothing
		Private _UsrConfDt_Pag_W As WhereParameter = Nothing
		Private _UsrConfVl_Pag_W As WhereParameter = Nothing
		Private _UsrConfQdade_Pag_W As WhereParameter = Nothing
		Private _ConfProc_Pag_W As WhereParameter = Nothing
		Private _TipoChq_Pag_W As WhereParameter = Nothing
		Private _ChqNome_Pag_W As WhereParameter = Nothing
		Private _AcrescParc_Pag_W As WhereParameter = Nothing
		Private _DescParc_Pag_W As WhereParameter = Nothing
		Private _IntExt_Pag_W As WhereParameter = Nothing
		Private _ObrFiscal_Pag_W As WhereParameter = Nothing
		Private _DataConfDt_Pag_W As WhereParameter = Nothing
		Private _DataConfVl_Pag_W As WhereParameter = Nothing
		Private _DataConfQdade_Pag_W As WhereParameter = Nothing
		Private _ObsPag_Pag_W As WhereParameter = Nothing
		Private _ObsEntreg_Pag_W As WhereParameter = Nothing
		Private _DtDocFisc_Pag_W As WhereParameter = Nothing
		Private _NumFiscal_Pag_W As WhereParameter = Nothing
		Private _NumCot_Pag_W As WhereParameter = Nothing
		Private _EndEntr_Pag_W As WhereParameter = Nothing
		Private _Endpag_Pag_W As WhereParameter = Nothing
		Private _CodMed_Pag_W As WhereParameter = Nothing
		Private _Contrato_Pag_W As WhereParameter = Nothing
		Private _EmpPaga_Pag_W As WhereParameter = Nothing
		Private _EmpFatura_Pag_W As WhereParameter = Nothing
		Private _OrdemCompra_Pag_W As WhereParameter = Nothing
		Private _CategProc_Pag_W As WhereParameter = Nothing
		Private _HistLanc_Pag_W As WhereParameter = Nothing
		Private _CategMovFin_Pag_W As WhereParameter = Nothing
		Private _Anexos_pag_W As WhereParameter = Nothing
		Private _NumEnt_Pag_W As WhereParameter = Nothing
		Private _DataVencParc_Pag_W As WhereParameter = Nothing
		Private _HistLancPago_Pag_W As WhereParameter = Nothing
		Private _AutenticaPgtoElet_Pag_W As WhereParameter = Nothing
		Private _TipoPagParc_pag_W As WhereParameter = Nothing
		Private _StatusBoleto_pag_W As WhereParameter = Nothing
		Private _CodigoBarra_pag_W As WhereParameter = Nothing
		Private _NossoNumero_pag_W As WhereParameter = Nothing
		Private _DataPag_pag_W As WhereParameter = Nothing
		Private _ConvenioConta_pag_W As WhereParameter = Nothing
		Private _DataAprovEmissao_pag_W As WhereParameter = Nothing
		Private _UsrAprovEmissao_pag_W As WhereParameter = Nothing
		Private _DataInicioCorrecao_Pag_W As WhereParameter = Nothing
		Private _IndiceReajuste_pag_W As WhereParameter = Nothing
		Private _EnviadoComoRiscoSacado_pag_W As WhereParameter = Nothing
		Private _CodPesNovoBeneficiario_pag_W As WhereParameter = Nothing
		Private _PixCopiaCola_pag_W As WhereParameter = Nothing
		''' <summary>
		''' Keeping a cached reference per column means a WhereClause holds every filter it has
		''' handed out for as long as it lives; since nothing here sets a _W field back to Nothing,
		''' dropping the WhereClause is what lets them go.
		''' </summary>
		Private _PixTxid_pag_W As WhereParameter = Nothing
		#End Region

	End Class

	#End Region

End Class
