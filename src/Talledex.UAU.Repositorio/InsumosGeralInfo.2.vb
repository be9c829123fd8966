' Holds one record's fifty-four values as read/write properties with no validation, filled either
' one by one after the parameterless constructor or all at once through the fifty-four-argument
' one. Every value-type property except AtInat_ins stores its value in a Nullable field. This
' covers the Byte, Short, Integer, Double, Date and Boolean properties. On an instance built with
' the parameterless constructor, each of those getters throws InvalidOperationException until its
' property is assigned, whereas the String properties read Nothing and AtInat_ins reads 0. The
' backing fields are Protected, so subclasses can inspect HasValue directly. ColumnNames returns
' one cached column-names object per instance.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface, so COM clients can bind early or late to these
''' members.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumosGeralInfo
	Inherits Talledex.UAU.DAL.Info

#Region "Construtores"

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' The arguments are positional and many share a type, for example Compra_ins, Antec_ins and
	''' Util_ins are all Short. Swapping two of them compiles without complaint and stores each
	''' value in the other property. Every property is assigned through its Overridable setter, so
	''' all Nullable fields end up holding a value and subclass overrides run during construction.
	''' </summary>
	Public Sub New(Cod_ins As String, Descr_ins As String, Unid_ins As String, Conf_ins As Byte, QuemCad_ins As String, AtInat_ins As Byte, Tvenc_ins As String, Compra_ins As Short, Antec_ins As Short, Util_ins As Short, Est_ins As Byte, TPagto_ins As Byte, Categ_ins As String, G1G2_ins As Byte, Cap_ins As String, Mao_ins As Byte, Encargo_ins As Byte, Tcompra_ins As String, NTVenc_ins As Short, Tipo_ins As Byte, NCompra_ins As Short, DtVenc_ins As Byte, DataCad_ins As Date, DataAlt_ins As Date, UsrAlt_ins As String, Anexos_ins As Byte, CodTipoNet_ins As Double, CodDeprec_ins As String, CodGrupo_Ins As String, Patrimonio_Ins As Byte, Preco_ins As Double, Dtcot_ins As Date, Moeda_ins As String, PrecoImProd_ins As Double, PorServ_Ins As Double, CapAplic_Ins As String, QtdeEstMin_Ins As Double, QtdeEstMax_Ins As Double, CodLocArm_Ins As String, NCM_Ins As String, IndUtilizacaoBem_ins As Byte, CapEstorno_ins As String, ControlaPrecoMeta_Ins As Boolean, CapacTrabEquip_ins As String, CodMarcPat_Ins As String, ItemManutPat_Ins As Boolean, CodSubGrPat_Ins As Integer, NumApi_ins As Short, CEST_ins As String, CapTransacaoFin_ins As String, CategMovFin_ins As String, PorcTolEntrega_ins As Double, PorcTotPrecoUnit_ins As Double, PorcTotPrecoUnitReducao_ins As Double)
		MyBase.New()
		Me.Cod_ins = Cod_ins
		Me.Descr_ins = Descr_ins
		Me.Unid_ins = Unid_ins
		Me.Conf_ins = Conf_ins
		Me.QuemCad_ins = QuemCad_ins
		Me.AtInat_ins = AtInat_ins
		Me.Tvenc_ins = Tvenc_ins
		Me.Compra_ins = Compra_ins
		Me.Antec_ins = Antec_ins
		Me.Util_ins = Util_ins
		Me.Est_ins = Est_ins
		Me.TPagto_ins = TPagto_ins
		Me.Categ_ins = Categ_ins
		Me.G1G2_ins = G1G2_ins
		Me.Cap_ins = Cap_ins
		Me.Mao_ins = Mao_ins
		Me.Encargo_ins = Encargo_ins
		Me.Tcompra_ins = Tcompra_ins
		Me.NTVenc_ins = NTVenc_ins
		Me.Tipo_ins = Tipo_ins
		Me.NCompra_ins = NCompra_ins
		Me.DtVenc_ins = DtVenc_ins
		Me.DataCad_ins = DataCad_ins
		Me.DataAlt_ins = DataAlt_ins
		Me.UsrAlt_ins = UsrAlt_ins
		Me.Anexos_ins = Anexos_ins
		Me.CodTipoNet_ins = CodTipoNet_ins
		Me.CodDeprec_ins = CodDeprec_ins
		Me.CodGrupo_Ins = CodGrupo_Ins
		Me.Patrimonio_Ins = Patrimonio_Ins
		Me.Preco_ins = Preco_ins
		Me.Dtcot_ins = Dtcot_ins
		Me.Moeda_ins = Moeda_ins
		Me.PrecoImProd_ins = PrecoImProd_ins
		Me.PorServ_Ins = PorServ_Ins
		Me.CapAplic_Ins = CapAplic_Ins
		Me.QtdeEstMin_Ins = QtdeEstMin_Ins
		Me.QtdeEstMax_Ins = QtdeEstMax_Ins
		Me.CodLocArm_Ins = CodLocArm_Ins
		Me.NCM_Ins = NCM_Ins
		Me.IndUtilizacaoBem_ins = IndUtilizacaoBem_ins
		Me.CapEstorno_ins = CapEstorno_ins
		Me.ControlaPrecoMeta_Ins = ControlaPrecoMeta_Ins
		Me.CapacTrabEquip_ins = CapacTrabEquip_ins
		Me.CodMarcPat_Ins = CodMarcPat_Ins
		Me.ItemManutPat_Ins = ItemManutPat_Ins
		Me.CodSubGrPat_Ins = CodSubGrPat_Ins
		Me.NumApi_ins = NumApi_ins
		Me.CEST_ins = CEST_ins
		Me.CapTransacaoFin_ins = CapTransacaoFin_ins
		Me.CategMovFin_ins = CategMovFin_ins
		Me.PorcTolEntrega_ins = PorcTolEntrega_ins
		Me.PorcTotPrecoUnit_ins = PorcTotPrecoUnit_ins
		Me.PorcTotPrecoUnitReducao_ins = PorcTotPrecoUnitReducao_ins
	End Sub

#End Region

#Region "Propriedades"

	''' <summary>
	''' String properties store whatever they are given, including Nothing or an empty string, with
	''' no trimming or length check. If never set, they return Nothing rather than throwing.
	''' </summary>
	Public Overridable Property Cod_ins() As String
		Get
			Return _Cod_ins
		End Get
		Set(ByVal value As String)
			_Cod_ins = value
		End Set
	End Property
	Protected _Cod_ins As String

	Public Overridable Property Descr_ins() As String
		Get
			Return _Descr_ins
		End Get
		Set(ByVal value As String)
			_Descr_ins = value
		End Set
	End Property
	Protected _Descr_ins As String

	Public Overridable Property Unid_ins() As String
		Get
			Return _Unid_ins
		End Get
		Set(ByVal value As String)
			_Unid_ins = value
		End Set
	End Property
	Protected _Unid_ins As String

	''' <summary>
	''' Nullable getter: reading .Value with no value throws InvalidOperationException. For example,
	''' New InsumosGeralInfo() then reading Conf_ins throws, while after Conf_ins = 1 it returns 1.
	''' Once set through this property, the field can never return to empty.
	''' </summary>
	Public Overridable Property Conf_ins() As Byte
		Get
			Return _Conf_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Conf_ins = value
		End Set
	End Property
	''' <summary>
	''' Protected Nullable, so a subclass can test HasValue to tell an unassigned value from an
	''' assigned 0.
	''' </summary>
	Protected _Conf_ins As Nullable(Of Byte)

	Public Overridable Property QuemCad_ins() As String
		Get
			Return _QuemCad_ins
		End Get
		Set(ByVal value As String)
			_QuemCad_ins = value
		End Set
	End Property
	Protected _QuemCad_ins As String

	''' <summary>
	''' AtInat_ins is the only value-type property in this class without a Nullable field, so an
	''' unset one reads 0 instead of throwing.
	''' </summary>
	Public Overridable Property AtInat_ins() As Byte
		Get
			Return _AtInat_ins
		End Get
		Set(ByVal value As Byte)
			_AtInat_ins = value
		End Set
	End Property
	Protected _AtInat_ins As Byte

	Public Overridable Property Tvenc_ins() As String
		Get
			Return _Tvenc_ins
		End Get
		Set(ByVal value As String)
			_Tvenc_ins = value
		End Set
	End Property
	Protected _Tvenc_ins As String

	''' <summary>
	''' Compra_ins, Antec_ins and Util_ins are all Nullable Short, and each throws independently
	''' when read before it is set.
	''' </summary>
	Public Overridable Property Compra_ins() As Short
		Get
			Return _Compra_ins.Value
		End Get
		Set(ByVal value As Short)
			_Compra_ins = value
		End Set
	End Property
	Protected _Compra_ins As Nullable(Of Short)

	Public Overridable Property Antec_ins() As Short
		Get
			Return _Antec_ins.Value
		End Get
		Set(ByVal value As Short)
			_Antec_ins = value
		End Set
	End Property
	Protected _Antec_ins As Nullable(Of Short)

	Public Overridable Property Util_ins() As Short
		Get
			Return _Util_ins.Value
		End Get
		Set(ByVal value As Short)
			_Util_ins = value
		End Set
	End Property
	Protected _Util_ins As Nullable(Of Short)

	Public Overridable Property Est_ins() As Byte
		Get
			Return _Est_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Est_ins = value
		End Set
	End Property
	Protected _Est_ins As Nullable(Of Byte)

	Public Overridable Property TPagto_ins() As Byte
		Get
			Return _TPagto_ins.Value
		End Get
		Set(ByVal value As Byte)
			_TPagto_ins = value
		End Set
	End Property
	Protected _TPagto_ins As Nullable(Of Byte)

	Public Overridable Property Categ_ins() As String
		Get
			Return _Categ_ins
		End Get
		Set(ByVal value As String)
			_Categ_ins = value
		End Set
	End Property
	Protected _Categ_ins As String

	Public Overridable Property G1G2_ins() As Byte
		Get
			Return _G1G2_ins.Value
		End Get
		Set(ByVal value As Byte)
			_G1G2_ins = value
		End Set
	End Property
	Protected _G1G2_ins As Nullable(Of Byte)

	Public Overridable Property Cap_ins() As String
		Get
			Return _Cap_ins
		End Get
		Set(ByVal value As String)
			_Cap_ins = value
		End Set
	End Property
	Protected _Cap_ins As String

	Public Overridable Property Mao_ins() As Byte
		Get
			Return _Mao_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Mao_ins = value
		End Set
	End Property
	Protected _Mao_ins As Nullable(Of Byte)

	Public Overridable Property Encargo_ins() As Byte
		Get
			Return _Encargo_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Encargo_ins = value
		End Set
	End Property
	Protected _Encargo_ins As Nullable(Of Byte)

	Public Overridable Property Tcompra_ins() As String
		Get
			Return _Tcompra_ins
		End Get
		Set(ByVal value As String)
			_Tcompra_ins = value
		End Set
	End Property
	Protected _Tcompra_ins As String

	''' <summary>
	''' NTVenc_ins and NCompra_ins follow the same Nullable Short rule. Their names differ only in
	''' case from no other member, so there is no clash in case-insensitive Visual Basic.
	''' </summary>
	Public Overridable Property NTVenc_ins() As Short
		Get
			Return _NTVenc_ins.Value
		End Get
		Set(ByVal value As Short)
			_NTVenc_ins = value
		End Set
	End Property
	Protected _NTVenc_ins As Nullable(Of Short)

	Public Overridable Property Tipo_ins() As Byte
		Get
			Return _Tipo_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Tipo_ins = value
		End Set
	End Property
	Protected _Tipo_ins As Nullable(Of Byte)

	Public Overridable Property NCompra_ins() As Short
		Get
			Return _NCompra_ins.Value
		End Get
		Set(ByVal value As Short)
			_NCompra_ins = value
		End Set
	End Property
	Protected _NCompra_ins As Nullable(Of Short)

	Public Overridable Property DtVenc_ins() As Byte
		Get
			Return _DtVenc_ins.Value
		End Get
		Set(ByVal value As Byte)
			_DtVenc_ins = value
		End Set
	End Property
	Protected _DtVenc_ins As Nullable(Of Byte)

	''' <summary>
	''' An unset Date getter throws rather than returning the default Date value, so code that reads
	''' DataCad_ins or DataAlt_ins must first make sure they were assigned.
	''' </summary>
	Public Overridable Property DataCad_ins() As Date
		Get
			Return _DataCad_ins.Value
		End Get
		Set(ByVal value As Date)
			_DataCad_ins = value
		End Set
	End Property
	Protected _DataCad_ins As Nullable(Of Date)

	Public Overridable Property DataAlt_ins() As Date
		Get
			Return _DataAlt_ins.Value
		End Get
		Set(ByVal value As Date)
			_DataAlt_ins = value
		End Set
	End Property
	Protected _DataAlt_ins As Nullable(Of Date)

	Public Overridable Property UsrAlt_ins() As String
		Get
			Return _UsrAlt_ins
		End Get
		Set(ByVal value As String)
			_UsrAlt_ins = value
		End Set
	End Property
	Protected _UsrAlt_ins As String

	Public Overridable Property Anexos_ins() As Byte
		Get
			Return _Anexos_ins.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_ins = value
		End Set
	End Property
	Protected _Anexos_ins As Nullable(Of Byte)

	''' <summary>
	''' CodTipoNet_ins is held as a Double, and a Short or Integer code assigned to it widens to
	''' Double without loss.
	''' </summary>
	Public Overridable Property CodTipoNet_ins() As Double
		Get
			Return _CodTipoNet_ins.Value
		End Get
		Set(ByVal value As Double)
			_CodTipoNet_ins = value
		End Set
	End Property
	Protected _CodTipoNet_ins As Nullable(Of Double)

	Public Overridable Property CodDeprec_ins() As String
		Get
			Return _CodDeprec_ins
		End Get
		Set(ByVal value As String)
			_CodDeprec_ins = value
		End Set
	End Property
	Protected _CodDeprec_ins As String

	Public Overridable Property CodGrupo_Ins() As String
		Get
			Return _CodGrupo_Ins
		End Get
		Set(ByVal value As String)
			_CodGrupo_Ins = value
		End Set
	End Property
	Protected _CodGrupo_Ins As String

	Public Overridable Property Patrimonio_Ins() As Byte
		Get
			Return _Patrimonio_Ins.Value
		End Get
		Set(ByVal value As Byte)
			_Patrimonio_Ins = value
		End Set
	End Property
	Protected _Patrimonio_Ins As Nullable(Of Byte)

	''' <summary>
	''' Preco_ins, PrecoImProd_ins and PorServ_Ins are binary floating point. Decimal fractions such
	''' as 0.1 are stored approximately, so sums of these values can differ from the exact decimal
	''' total in the last digits.
	''' </summary>
	Public Overridable Property Preco_ins() As Double
		Get
			Return _Preco_ins.Value
		End Get
		Set(ByVal value As Double)
			_Preco_ins = value
		End Set
	End Property
	Protected _Preco_ins As Nullable(Of Double)

	Public Overridable Property Dtcot_ins() As Date
		Get
			Return _Dtcot_ins.Value
		End Get
		Set(ByVal value As Date)
			_Dtcot_ins = value
		End Set
	End Property
	Protected _Dtcot_ins As Nullable(Of Date)

	Public Overridable Property Moeda_ins() As String
		Get
			Return _Moeda_ins
		End Get
		Set(ByVal value As String)
			_Moeda_ins = value
		End Set
	End Property
	Protected _Moeda_ins As String

	Public Overridable Property PrecoImProd_ins() As Double
		Get
			Return _PrecoImProd_ins.Value
		End Get
		Set(ByVal value As Double)
			_PrecoImProd_ins = value
		End Set
	End Property
	Protected _PrecoImProd_ins As Nullable(Of Double)

	Public Overridable Property PorServ_Ins() As Double
		Get
			Return _PorServ_Ins.Value
		End Get
		Set(ByVal value As Double)
			_PorServ_Ins = value
		End Set
	End Property
	Protected _PorServ_Ins As Nullable(Of Double)

	Public Overridable Property CapAplic_Ins() As String
		Get
			Return _CapAplic_Ins
		End Get
		Set(ByVal value As String)
			_CapAplic_Ins = value
		End Set
	End Property
	Protected _CapAplic_Ins As String

	''' <summary>
	''' The setters accept any Double, including negatives and NaN, and nothing here compares
	''' QtdeEstMin_Ins with QtdeEstMax_Ins.
	''' </summary>
	Public Overridable Property QtdeEstMin_Ins() As Double
		Get
			Return _QtdeEstMin_Ins.Value
		End Get
		Set(ByVal value As Double)
			_QtdeEstMin_Ins = value
		End Set
	End Property
	Protected _QtdeEstMin_Ins As Nullable(Of Double)

	Public Overridable Property QtdeEstMax_Ins() As Double
		Get
			Return _QtdeEstMax_Ins.Value
		End Get
		Set(ByVal value As Double)
			_QtdeEstMax_Ins = value
		End Set
	End Property
	Protected _QtdeEstMax_Ins As Nullable(Of Double)

	Public Overridable Property CodLocArm_Ins() As String
		Get
			Return _CodLocArm_Ins
		End Get
		Set(ByVal value As String)
			_CodLocArm_Ins = value
		End Set
	End Property
	Protected _CodLocArm_Ins As String

	Public Overridable Property NCM_Ins() As String
		Get
			Return _NCM_Ins
		End Get
		Set(ByVal value As String)
			_NCM_Ins = value
		End Set
	End Property
	Protected _NCM_Ins As String

	Public Overridable Property IndUtilizacaoBem_ins() As Byte
		Get
			Return _IndUtilizacaoBem_ins.Value
		End Get
		Set(ByVal value As Byte)
			_IndUtilizacaoBem_ins = value
		End Set
	End Property
	Protected _IndUtilizacaoBem_ins As Nullable(Of Byte)

	Public Overridable Property CapEstorno_ins() As String
		Get
			Return _CapEstorno_ins
		End Get
		Set(ByVal value As String)
			_CapEstorno_ins = value
		End Set
	End Property
	Protected _CapEstorno_ins As String

	''' <summary>
	''' A Nullable Boolean: when never assigned, the getter throws instead of reading False. The
	''' same holds for ItemManutPat_Ins.
	''' </summary>
	Public Overridable Property ControlaPrecoMeta_Ins() As Boolean
		Get
			Return _ControlaPrecoMeta_Ins.Value
		End Get
		Set(ByVal value As Boolean)
			_ControlaPrecoMeta_Ins = value
		End Set
	End Property
	Protected _ControlaPrecoMeta_Ins As Nullable(Of Boolean)

	Public Overridable Property CapacTrabEquip_ins() As String
		Get
			Return _CapacTrabEquip_ins
		End Get
		Set(ByVal value As String)
			_CapacTrabEquip_ins = value
		End Set
	End Property
	Protected _CapacTrabEquip_ins As String

	Public Overridable Property CodMarcPat_Ins() As String
		Get
			Return _CodMarcPat_Ins
		End Get
		Set(ByVal value As String)
			_CodMarcPat_Ins = value
		End Set
	End Property
	Protected _CodMarcPat_Ins As String

	Public Overridable Property ItemManutPat_Ins() As Boolean
		Get
			Return _ItemManutPat_Ins.Value
		End Get
		Set(ByVal value As Boolean)
			_ItemManutPat_Ins = value
		End Set
	End Property
	Protected _ItemManutPat_Ins As Nullable(Of Boolean)

	''' <summary>
	''' CodSubGrPat_Ins is a Nullable Integer with the same throw-until-set rule.
	''' </summary>
	Public Overridable Property CodSubGrPat_Ins() As Integer
		Get
			Return _CodSubGrPat_Ins.Value
		End Get
		Set(ByVal value As Integer)
			_CodSubGrPat_Ins = value
		End Set
	End Property
	Protected _CodSubGrPat_Ins As Nullable(Of Integer)

	''' <summary>
	''' NumApi_ins is a Nullable Short with the same throw-until-set rule.
	''' </summary>
	Public Overridable Property NumApi_ins() As Short
		Get
			Return _NumApi_ins.Value
		End Get
		Set(ByVal value As Short)
			_NumApi_ins = value
		End Set
	End Property
	Protected _NumApi_ins As Nullable(Of Short)

	Public Overridable Property CEST_ins() As String
		Get
			Return _CEST_ins
		End Get
		Set(ByVal value As String)
			_CEST_ins = value
		End Set
	End Property
	Protected _CEST_ins As String

	Public Overridable Property CapTransacaoFin_ins() As String
		Get
			Return _CapTransacaoFin_ins
		End Get
		Set(ByVal value As String)
			_CapTransacaoFin_ins = value
		End Set
	End Property
	Protected _CapTransacaoFin_ins As String

	Public Overridable Property CategMovFin_ins() As String
		Get
			Return _CategMovFin_ins
		End Get
		Set(ByVal value As String)
			_CategMovFin_ins = value
		End Set
	End Property
	Protected _CategMovFin_ins As String

	''' <summary>
	''' The three percentage properties from here on are Nullable Double with no range check. Values
	''' above 100 or below 0 are stored as given.
	''' </summary>
	Public Overridable Property PorcTolEntrega_ins() As Double
		Get
			Return _PorcTolEntrega_ins.Value
		End Get
		Set(ByVal value As Double)
			_PorcTolEntrega_ins = value
		End Set
	End Property
	Protected _PorcTolEntrega_ins As Nullable(Of Double)

	Public Overridable Property PorcTotPrecoUnit_ins() As Double
		Get
			Return _PorcTotPrecoUnit_ins.Value
		End Get
		Set(ByVal value As Double)
			_PorcTotPrecoUnit_ins = value
		End Set
	End Property
	Protected _PorcTotPrecoUnit_ins As Nullable(Of Double)

	Public Overridable Property PorcTotPrecoUnitReducao_ins() As Double
		Get
			Return _PorcTotPrecoUnitReducao_ins.Value
		End Get
		Set(ByVal value As Double)
			_PorcTotPrecoUnitReducao_ins = value
		End Set
	End Property
	Protected _PorcTotPrecoUnitReducao_ins As Nullable(Of Double)

#End Region

#Region "Nomes de Colunas"

	''' <summary>
	''' The first call stores a new column-names object in the private field, and every later call
	''' on the same instance returns that object.
	''' </summary>
	Public Function ColumnNames() As Talledex.UAU.Repositorio._InsumosGeral.InsumosGeralColumnNames
		If Me._InsumosGeralColumnNames Is Nothing Then
			Me._InsumosGeralColumnNames = New Talledex.UAU.Repositorio._InsumosGeral.InsumosGeralColumnNames
		End If
		Return Me._InsumosGeralColumnNames
	End Function

	Private _InsumosGeralColumnNames As Talledex.UAU.Repositorio._InsumosGeral.InsumosGeralColumnNames

#End Region

End Class
