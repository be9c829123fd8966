''<Summary>
''Define a estrutura da tabela UnidadePer
''</summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class UnidadePerInfo 
	Inherits DAL.Info		

	''' <summary>
	''' AutoDual exposes every public member to COM in declaration order. Adding, removing or
	''' reordering members changes the interface that COM clients bind to. The fields are
	''' Protected, so a subclass can write them directly and skip any override of the matching
	''' property.
	''' </summary>
	Protected _Empresa_unid As Int16
	Protected _Prod_unid As Int32
	Protected _NumPer_unid As Int32
	Protected _Obra_unid As String
	''' <summary>
	''' Nullable fields like this one stay without a value after the parameterless constructor.
	''' Their properties expose the plain type, so reading one before it is set throws
	''' InvalidOperationException.
	''' </summary>
	Protected _Qtde_unid As Double?
	Protected _Vendido_unid As Byte
	Protected _Codigo_Unid As String
	Protected _PorcentPr_Unid As Double?
	Protected _C1_unid As String
	Protected _C2_unid As String
	Protected _C3_unid As String
	Protected _C4_unid As String
	Protected _C5_unid As String
	Protected _C6_unid As String
	Protected _C7_unid As String
	Protected _C8_unid As String
	Protected _C9_unid As String
	Protected _C10_unid As String
	Protected _C11_unid As String
	Protected _C12_unid As String
	Protected _C13_unid As String
	Protected _C14_unid As String
	Protected _C15_unid As String
	Protected _C16_unid As String
	Protected _C17_unid As String
	Protected _C18_unid As String
	Protected _C19_unid As String
	Protected _C20_unid As String
	Protected _C21_unid As String
	Protected _C22_unid As String
	Protected _C23_unid As String
	Protected _C24_unid As String
	Protected _C25_unid As String
	Protected _C26_unid As String
	Protected _C27_unid As String
	Protected _C28_unid As String
	Protected _C29_unid As String
	Protected _C30_unid As String
	Protected _C31_unid As String
	Protected _C32_unid As String
	Protected _C33_unid As String
	Protected _C34_unid As String
	Protected _C35_unid As String
	Protected _C36_unid As String
	Protected _C37_unid As String
	Protected _C38_unid As String
	Protected _C39_unid As String
	Protected _C40_unid As String
	Protected _C41_unid As String
	Protected _C42_unid As String
	Protected _C43_unid As String
	Protected _C44_unid As String
	Protected _C45_unid As String
	''' <summary>
	''' Same rule as Qtde_unid: reading Anexos_unid before anything is stored throws.
	''' </summary>
	Protected _Anexos_unid As Byte?
	Protected _Identificador_unid As String
	Protected _UsrCad_unid As String
	''' <summary>
	''' Not nullable: an unset value reads as DateTime.MinValue, not Nothing.
	''' </summary>
	Protected _DataCad_unid As DateTime
	Protected _ValPreco_unid As Double?
	Protected _FracaoIdeal_unid As Double?
	''' <summary>
	''' The Int32?, Double?, DateTime? and Boolean? fields from here down follow the Qtde_unid
	''' rule. CodTipProd_unid is the one exception and reads as Nothing when unset.
	''' </summary>
	Protected _NumObe_unid As Int32?
       Protected _ObjEspelhoTop_unid As Int32?
       Protected _ObjEspelhoLeft_unid As Int32?
	Protected _PorcentComissao_unid As Double?
	Protected _CodTipProd_unid As String
	Protected _NumCategStatus_unid As Int32?
	Protected _FracaoIdealDecimal_unid As Double?
	Protected _DataEntregaChaves_unid As DateTime?
	Protected _DataReconhecimentoReceitaMapa_unid As DateTime?
	Protected _UnidadeVendidaDacao_unid As Boolean?

	#Region "Construtores"


	''' <summary>
	''' Strings stay Nothing and non-nullable numbers stay 0. DataCad_unid stays
	''' DateTime.MinValue, and every nullable field is left without a value.
	''' </summary>
	Public Sub New() 

	End Sub

	''' <summary>
	''' Every parameter is a non-nullable value, so this constructor cannot leave a nullable
	''' field empty. Each argument goes through its Overridable property. A subclass override
	''' therefore runs before the subclass's own field initialisers and constructor body.
	''' </summary>
	Public Sub New(ByVal Empresa_unid As Int16, ByVal Prod_unid As Int32, ByVal NumPer_unid As Int32, ByVal Obra_unid As String, ByVal Qtde_unid As Double, ByVal Vendido_unid As Byte, ByVal Codigo_Unid As String, ByVal PorcentPr_Unid As Double, ByVal C1_unid As String, ByVal C2_unid As String, ByVal C3_unid As String, ByVal C4_unid As String, ByVal C5_unid As String, ByVal C6_unid As String, ByVal C7_unid As String, ByVal C8_unid As String, ByVal C9_unid As String, ByVal C10_unid As String, ByVal C11_unid As String, ByVal C12_unid As String, ByVal C13_unid As String, ByVal C14_unid As String, ByVal C15_unid As String, ByVal C16_unid As String, ByVal C17_unid As String, ByVal C18_unid As String, ByVal C19_unid As String, ByVal C20_unid As String, ByVal C21_unid As String, ByVal C22_unid As String, ByVal C23_unid As String, ByVal C24_unid As String, ByVal C25_unid As String, ByVal C26_unid As String, ByVal C27_unid As String, ByVal C28_unid As String, ByVal C29_unid As String, ByVal C30_unid As String, ByVal C31_unid As String, ByVal C32_unid As String, ByVal C33_unid As String, ByVal C34_unid As String, ByVal C35_unid As String, ByVal C36_unid As String, ByVal C37_unid As String, ByVal C38_unid As String, ByVal C39_unid As String, ByVal C40_unid As String, ByVal C41_unid As String, ByVal C42_unid As String, ByVal C43_unid As String, ByVal C44_unid As String, ByVal C45_unid As String, ByVal Anexos_unid As Byte, ByVal Identificador_unid As String, ByVal UsrCad_unid As String, ByVal DataCad_unid As DateTime, ByVal ValPreco_unid As Double, ByVal FracaoIdeal_unid As Double, ByVal NumObe_unid As Int32, ByVal ObjEspelhoTop_unid As Int32, ByVal ObjEspelhoLeft_unid As Int32, ByVal PorcentComissao_unid As Double, ByVal CodTipProd_unid As String, ByVal NumCategStatus_unid As Int32, ByVal FracaoIdealDecimal_unid As Double, ByVal DataEntregaChaves_unid As DateTime, ByVal DataReconhecimentoReceitaMapa_unid As DateTime, ByVal UnidadeVendidaDacao_unid As Boolean)

		Me.Empresa_unid = Empresa_unid
		Me.Prod_unid = Prod_unid
		Me.NumPer_unid = NumPer_unid
		Me.Obra_unid = Obra_unid
           Me.Qtde_unid = Qtde_unid
           Me.Vendido_unid = Vendido_unid
           Me.Codigo_Unid = Codigo_Unid
		Me.PorcentPr_Unid = PorcentPr_Unid
		' C1_unid to C45_unid are stored exactly as given, Nothing included. No length or
		' format check is made here.
		Me.C1_unid = C1_unid
		Me.C2_unid = C2_unid
		Me.C3_unid = C3_unid
		Me.C4_unid = C4_unid
		Me.C5_unid = C5_unid
		Me.C6_unid = C6_unid
		Me.C7_unid = C7_unid
		Me.C8_unid = C8_unid
		Me.C9_unid = C9_unid
		Me.C10_unid = C10_unid
		Me.C11_unid = C11_unid
		Me.C12_unid = C12_unid
		Me.C13_unid = C13_unid
		Me.C14_unid = C14_unid
		Me.C15_unid = C15_unid
		Me.C16_unid = C16_unid
		Me.C17_unid = C17_unid
		Me.C18_unid = C18_unid
		Me.C19_unid = C19_unid
		Me.C20_unid = C20_unid
		Me.C21_unid = C21_unid
		Me.C22_unid = C22_unid
		Me.C23_unid = C23_unid
		Me.C24_unid = C24_unid
		Me.C25_unid = C25_unid
		Me.C26_unid = C26_unid
		Me.C27_unid = C27_unid
		Me.C28_unid = C28_unid
		Me.C29_unid = C29_unid
		Me.C30_unid = C30_unid
		Me.C31_unid = C31_unid
		Me.C32_unid = C32_unid
		Me.C33_unid = C33_unid
		Me.C34_unid = C34_unid
		Me.C35_unid = C35_unid
		Me.C36_unid = C36_unid
		Me.C37_unid = C37_unid
		Me.C38_unid = C38_unid
		Me.C39_unid = C39_unid
		Me.C40_unid = C40_unid
		Me.C41_unid = C41_unid
		Me.C42_unid = C42_unid
		Me.C43_unid = C43_unid
		Me.C44_unid = C44_unid
		Me.C45_unid = C45_unid
		Me.Anexos_unid = Anexos_unid
		Me.Identificador_unid = Identificador_unid
		Me.UsrCad_unid = UsrCad_unid
		Me.DataCad_unid = DataCad_unid
		Me.ValPreco_unid = ValPreco_unid
		Me.FracaoIdeal_unid = FracaoIdeal_unid
		Me.NumObe_unid = NumObe_unid
           Me.ObjEspelhoTop_unid = ObjEspelhoTop_unid
           Me.ObjEspelhoLeft_unid = ObjEspelhoLeft_unid
		Me.PorcentComissao_unid = PorcentComissao_unid
		Me.CodTipProd_unid = CodTipProd_unid
		Me.NumCategStatus_unid = NumCategStatus_unid
		Me.FracaoIdealDecimal_unid = FracaoIdealDecimal_unid
		Me.DataEntregaChaves_unid = DataEntregaChaves_unid
		Me.DataReconhecimentoReceitaMapa_unid = DataReconhecimentoReceitaMapa_unid
		Me.UnidadeVendidaDacao_unid = UnidadeVendidaDacao_unid

	End Sub


	#End Region

	#Region "Propriedades"


	''<Summary>
	''Get and Set para o campo Empresa_unid
	''</Summary>
	Public Overridable Property Empresa_unid As Int16
	Get
		Return _Empresa_unid
	End Get
	Set
		_Empresa_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Prod_unid
	''</Summary>
	Public Overridable Property Prod_unid As Int32
	Get
		Return _Prod_unid
	End Get
	Set
		_Prod_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumPer_unid
	''</Summary>
	Public Overridable Property NumPer_unid As Int32
	Get
		Return _NumPer_unid
	End Get
	Set
		_NumPer_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Obra_unid
	''</Summary>
	Public Overridable Property Obra_unid As String
	Get
		Return _Obra_unid
	End Get
	Set
		_Obra_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Qtde_unid
	''</Summary>
	Public Overridable Property Qtde_unid As Double
	Get
		' This narrowing from Double? to Double compiles only with Option Strict off. It
		' throws InvalidOperationException when _Qtde_unid has no value.
		Return _Qtde_unid
	End Get
	Set
		' Widening Double to Double?, so once set through this property the field always holds
		' a value.
		_Qtde_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Vendido_unid
	''</Summary>
	Public Overridable Property Vendido_unid As Byte
	Get
		Return _Vendido_unid
	End Get
	Set
		_Vendido_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Codigo_Unid
	''</Summary>
	Public Overridable Property Codigo_Unid As String
	Get
		Return _Codigo_Unid
	End Get
	Set
		_Codigo_Unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo PorcentPr_Unid
	''</Summary>
	Public Overridable Property PorcentPr_Unid As Double
	Get
		' Same conversion as Qtde_unid: this throws when no value has been stored.
		Return _PorcentPr_Unid
	End Get
	Set
		_PorcentPr_Unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C1_unid
	''</Summary>
	Public Overridable Property C1_unid As String
	Get
		Return _C1_unid
	End Get
	Set
		_C1_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C2_unid
	''</Summary>
	Public Overridable Property C2_unid As String
	Get
		Return _C2_unid
	End Get
	Set
		_C2_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C3_unid
	''</Summary>
	Public Overridable Property C3_unid As String
	Get
		Return _C3_unid
	End Get
	Set
		_C3_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C4_unid
	''</Summary>
	Public Overridable Property C4_unid As String
	Get
		Return _C4_unid
	End Get
	Set
		_C4_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C5_unid
	''</Summary>
	Public Overridable Property C5_unid As String
	Get
		Return _C5_unid
	End Get
	Set
		_C5_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C6_unid
	''</Summary>
	Public Overridable Property C6_unid As String
	Get
		Return _C6_unid
	End Get
	Set
		_C6_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C7_unid
	''</Summary>
	Public Overridable Property C7_unid As String
	Get
		Return _C7_unid
	End Get
	Set
		_C7_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C8_unid
	''</Summary>
	Public Overridable Property C8_unid As String
	Get
		Return _C8_unid
	End Get
	Set
		_C8_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C9_unid
	''</Summary>
	Public Overridable Property C9_unid As String
	Get
		Return _C9_unid
	End Get
	Set
		_C9_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C10_unid
	''</Summary>
	Public Overridable Property C10_unid As String
	Get
		Return _C10_unid
	End Get
	Set
		_C10_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C11_unid
	''</Summary>
	Public Overridable Property C11_unid As String
	Get
		Return _C11_unid
	End Get
	Set
		_C11_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C12_unid
	''</Summary>
	Public Overridable Property C12_unid As String
	Get
		Return _C12_unid
	End Get
	Set
		_C12_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C13_unid
	''</Summary>
	Public Overridable Property C13_unid As String
	Get
		Return _C13_unid
	End Get
	Set
		_C13_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C14_unid
	''</Summary>
	Public Overridable Property C14_unid As String
	Get
		Return _C14_unid
	End Get
	Set
		_C14_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C15_unid
	''</Summary>
	Public Overridable Property C15_unid As String
	Get
		Return _C15_unid
	End Get
	Set
		_C15_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C16_unid
	''</Summary>
	Public Overridable Property C16_unid As String
	Get
		Return _C16_unid
	End Get
	Set
		_C16_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C17_unid
	''</Summary>
	Public Overridable Property C17_unid As String
	Get
		Return _C17_unid
	End Get
	Set
		_C17_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C18_unid
	''</Summary>
	Public Overridable Property C18_unid As String
	Get
		Return _C18_unid
	End Get
	Set
		_C18_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C19_unid
	''</Summary>
	Public Overridable Property C19_unid As String
	Get
		Return _C19_unid
	End Get
	Set
		_C19_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C20_unid
	''</Summary>
	Public Overridable Property C20_unid As String
	Get
		Return _C20_unid
	End Get
	Set
		_C20_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C21_unid
	''</Summary>
	Public Overridable Property C21_unid As String
	Get
		Return _C21_unid
	End Get
	Set
		_C21_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C22_unid
	''</Summary>
	Public Overridable Property C22_unid As String
	Get
		Return _C22_unid
	End Get
	Set
		_C22_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C23_unid
	''</Summary>
	Public Overridable Property C23_unid As String
	Get
		Return _C23_unid
	End Get
	Set
		_C23_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C24_unid
	''</Summary>
	Public Overridable Property C24_unid As String
	Get
		Return _C24_unid
	End Get
	Set
		_C24_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C25_unid
	''</Summary>
	Public Overridable Property C25_unid As String
	Get
		Return _C25_unid
	End Get
	Set
		_C25_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C26_unid
	''</Summary>
	Public Overridable Property C26_unid As String
	Get
		Return _C26_unid
	End Get
	Set
		_C26_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C27_unid
	''</Summary>
	Public Overridable Property C27_unid As String
	Get
		Return _C27_unid
	End Get
	Set
		_C27_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C28_unid
	''</Summary>
	Public Overridable Property C28_unid As String
	Get
		Return _C28_unid
	End Get
	Set
		_C28_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C29_unid
	''</Summary>
	Public Overridable Property C29_unid As String
	Get
		Return _C29_unid
	End Get
	Set
		_C29_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C30_unid
	''</Summary>
	Public Overridable Property C30_unid As String
	Get
		Return _C30_unid
	End Get
	Set
		_C30_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C31_unid
	''</Summary>
	Public Overridable Property C31_unid As String
	Get
		Return _C31_unid
	End Get
	Set
		_C31_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C32_unid
	''</Summary>
	Public Overridable Property C32_unid As String
	Get
		Return _C32_unid
	End Get
	Set
		_C32_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C33_unid
	''</Summary>
	Public Overridable Property C33_unid As String
	Get
		Return _C33_unid
	End Get
	Set
		_C33_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C34_unid
	''</Summary>
	Public Overridable Property C34_unid As String
	Get
		Return _C34_unid
	End Get
	Set
		_C34_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C35_unid
	''</Summary>
	Public Overridable Property C35_unid As String
	Get
		Return _C35_unid
	End Get
	Set
		_C35_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C36_unid
	''</Summary>
	Public Overridable Property C36_unid As String
	Get
		Return _C36_unid
	End Get
	Set
		_C36_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C37_unid
	''</Summary>
	Public Overridable Property C37_unid As String
	Get
		Return _C37_unid
	End Get
	Set
		_C37_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C38_unid
	''</Summary>
	Public Overridable Property C38_unid As String
	Get
		Return _C38_unid
	End Get
	Set
		_C38_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C39_unid
	''</Summary>
	Public Overridable Property C39_unid As String
	Get
		Return _C39_unid
	End Get
	Set
		_C39_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C40_unid
	''</Summary>
	Public Overridable Property C40_unid As String
	Get
		Return _C40_unid
	End Get
	Set
		_C40_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C41_unid
	''</Summary>
	Public Overridable Property C41_unid As String
	Get
		Return _C41_unid
	End Get
	Set
		_C41_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C42_unid
	''</Summary>
	Public Overridable Property C42_unid As String
	Get
		Return _C42_unid
	End Get
	Set
		_C42_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C43_unid
	''</Summary>
	Public Overridable Property C43_unid As String
	Get
		Return _C43_unid
	End Get
	Set
		_C43_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C44_unid
	''</Summary>
	Public Overridable Property C44_unid As String
	Get
		Return _C44_unid
	End Get
	Set
		_C44_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo C45_unid
	''</Summary>
	Public Overridable Property C45_unid As String
	Get
		Return _C45_unid
	End Get
	Set
		_C45_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Anexos_unid
	''</Summary>
	Public Overridable Property Anexos_unid As Byte
	Get
		' Throws when the field is empty rather than returning 0.
		Return _Anexos_unid
	End Get
	Set
		_Anexos_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo Identificador_unid
	''</Summary>
	Public Overridable Property Identificador_unid As String
	Get
		Return _Identificador_unid
	End Get
	Set
		_Identificador_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo UsrCad_unid
	''</Summary>
	Public Overridable Property UsrCad_unid As String
	Get
		Return _UsrCad_unid
	End Get
	Set
		_UsrCad_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataCad_unid
	''</Summary>
	Public Overridable Property DataCad_unid As DateTime
	Get
		' Never throws; an unset date reads as DateTime.MinValue.
		Return _DataCad_unid
	End Get
	Set
		_DataCad_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ValPreco_unid
	''</Summary>
	Public Overridable Property ValPreco_unid As Double
	Get
		' From here to UnidadeVendidaDacao_unid, every getter except CodTipProd_unid converts
		' a nullable field this way. Each one throws when its field is empty.
		Return _ValPreco_unid
	End Get
	Set
		_ValPreco_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo FracaoIdeal_unid
	''</Summary>
	Public Overridable Property FracaoIdeal_unid As Double
	Get
		Return _FracaoIdeal_unid
	End Get
	Set
		_FracaoIdeal_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumObe_unid
	''</Summary>
	Public Overridable Property NumObe_unid As Int32
	Get
		Return _NumObe_unid
	End Get
	Set
		_NumObe_unid = Value
       End Set
	End Property


	''<Summary>
	''Get and Set para o campo ObjEspelhoTop_unid
	''</Summary>
	Public Overridable Property ObjEspelhoTop_unid As Int32
	Get
		Return _ObjEspelhoTop_unid
	End Get
	Set
		_ObjEspelhoTop_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo ObjEspelhoLeft_unid
	''</Summary>
	Public Overridable Property ObjEspelhoLeft_unid As Int32
	Get
		Return _ObjEspelhoLeft_unid
	End Get
	Set
		_ObjEspelhoLeft_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo PorcentComissao_unid
	''</Summary>
	Public Overridable Property PorcentComissao_unid As Double
	Get
		Return _PorcentComissao_unid
	End Get
	Set
		_PorcentComissao_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo CodTipProd_unid
	''</Summary>
	Public Overridable Property CodTipProd_unid As String
	Get
		Return _CodTipProd_unid
	End Get
	Set
		_CodTipProd_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo NumCategStatus_unid
	''</Summary>
	Public Overridable Property NumCategStatus_unid As Int32
	Get
		Return _NumCategStatus_unid
	End Get
	Set
		_NumCategStatus_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo FracaoIdealDecimal_unid
	''</Summary>
	Public Overridable Property FracaoIdealDecimal_unid As Double
	Get
		Return _FracaoIdealDecimal_unid
	End Get
	Set
		_FracaoIdealDecimal_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataEntregaChaves_unid
	''</Summary>
	Public Overridable Property DataEntregaChaves_unid As DateTime
	Get
		' Unlike DataCad_unid, an empty field throws here instead of reading as
		' DateTime.MinValue.
		Return _DataEntregaChaves_unid
	End Get
	Set
		_DataEntregaChaves_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo DataReconhecimentoReceitaMapa_unid
	''</Summary>
	Public Overridable Property DataReconhecimentoReceitaMapa_unid As DateTime
	Get
		Return _DataReconhecimentoReceitaMapa_unid
	End Get
	Set
		_DataReconhecimentoReceitaMapa_unid = Value
	End Set
	End Property


	''<Summary>
	''Get and Set para o campo UnidadeVendidaDacao_unid
	''</Summary>
	Public Overridable Property UnidadeVendidaDacao_unid As Boolean
	Get
		' An empty field throws here instead of reading as False.
		Return _UnidadeVendidaDacao_unid
	End Get
	Set
		_UnidadeVendidaDacao_unid = Value
       End Set
	End Property


	#End Region

	#Region "Metodos"
	
	''' <summary>
	''' Shadows, not Overrides: a call through a DAL.Info reference runs the base ColumnNames
	''' and returns its result, not this one.
	''' </summary>
	Public Shadows Function ColumnNames() As _UnidadePer.UnidadePerColumnNames

		' A Static local in an instance method is kept per instance. Each record builds its
		' own column-name object on the first call and returns that same object afterwards.
		Static crq As _UnidadePer.UnidadePerColumnNames
		' Only the first call creates the object; later calls skip the New.
		if (crq Is Nothing) then crq = new _UnidadePer.UnidadePerColumnNames

		Return crq

	End Function	

	#End Region


End Class
