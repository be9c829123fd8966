' Holds one PropostaParcelaRecebida record as a flat set of typed values behind overridable
' get/set properties, with protected backing fields, and exposes those members to COM clients
' through the class attribute. Values arrive either one at a time through the setters after the
' empty constructor, or all at once through the long constructor, which passes every argument
' through the matching property setter. Many backing fields are Nullable, and their getters unwrap
' with .Value, so reading one before it has been set raises an exception. ColumnNames hands out a
' column-names object from the DAL namespace that is created on first use and then cached per
' instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual class interface, so COM clients can call these
''' members both late-bound and early-bound. Because that interface is built from the public member
''' layout, adding, removing or reordering public members changes what COM callers see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaParcelaRecebidaInfo
	Inherits Info

	''' <summary>
	''' The backing fields are Protected rather than Private. A subclass can therefore test a
	''' Nullable field's HasValue directly instead of calling a getter that throws on an unset
	''' value.
	''' </summary>
	Protected _Num_ppr As Long
	Protected _User_ppr As String
	Protected _NumParcGer_ppr As Integer
	Protected _Tipo_ppr As String
	Protected _NumParc_ppr As Integer
	Protected _NumProp_ppr As Integer
	''' <summary>
	''' Nullable fields like this one start with no value after the parameterless constructor, and
	''' their getters call .Value. For example, reading NumReceb_ppr on a fresh instance throws
	''' InvalidOperationException instead of returning 0.
	''' </summary>
	Protected _NumReceb_ppr As Nullable(Of Double)
	Protected _Data_ppr As Nullable(Of Date)
	Protected _PorcentVl_ppr As Nullable(Of Double)
	Protected _Valor_ppr As Nullable(Of Double)
	''' <summary>
	''' Each Conf field is stored independently of its counterpart. Nothing in this class keeps
	''' ValorConf_ppr equal to Valor_ppr or derives one from the other, and the same holds for every
	''' other Conf pair.
	''' </summary>
	Protected _ValorConf_ppr As Nullable(Of Double)
	Protected _VlCorrecao_ppr As Nullable(Of Double)
	Protected _VlCorrecaoConf_ppr As Nullable(Of Double)
	Protected _VlMulta_ppr As Nullable(Of Double)
	Protected _VlMultaConf_ppr As Nullable(Of Double)
	Protected _VlJurosParc_ppr As Nullable(Of Double)
	Protected _VlJurosParcConf_ppr As Nullable(Of Double)
	Protected _VlJuros_ppr As Nullable(Of Double)
	Protected _VlJurosConf_ppr As Nullable(Of Double)
	Protected _VlDesconto_ppr As Nullable(Of Double)
	Protected _VlDescontoConf_ppr As Nullable(Of Double)
	Protected _VlAcresConf_ppr As Nullable(Of Double)
	Protected _VlAcres_ppr As Nullable(Of Double)
	Protected _Status_ppr As Nullable(Of Byte)
	Protected _UserDesc_ppr As String
	''' <summary>
	''' _EParte_ppr is a plain Byte, unlike _Status_ppr and _Anexos_ppr, so an instance that never
	''' had it set reads 0 instead of throwing.
	''' </summary>
	Protected _EParte_ppr As Byte
	Protected _Cap_ppr As String
	Protected _ValorResiduo_ppr As Nullable(Of Double)
	Protected _DtCalReaj_ppr As Nullable(Of Date)
	''' <summary>
	''' This run of Double fields is not Nullable, so an unset value reads as 0.0. Their getters
	''' return the field directly with no .Value unwrap.
	''' </summary>
	Protected _VlrDescAdiant_ppr As Double
	Protected _VlCorrecaoAtrConf_ppr As Double
	Protected _VlCorrecaoAtr_ppr As Double
	Protected _CapCorrecaoAtr_ppr As String
	Protected _CapJuros_ppr As String
	Protected _CapCorrecao_ppr As String
	Protected _CapMulta_ppr As String
	Protected _CapJurosAtr_ppr As String
	Protected _CapAcrescimo_ppr As String
	Protected _CapDesconto_ppr As String
	Protected _Anexos_ppr As Nullable(Of Byte)
	Protected _CapDescontoAntec_ppr As String
	Protected _VlJurosParcEmb_ppr As Double
	Protected _VlJurosParcEmbConf_ppr As Double
	Protected _VlCorrecaoEmb_ppr As Double
	Protected _VlCorrecaoEmbConf_ppr As Double
	Protected _CapTaxaBol_ppr As String
	Protected _VlTaxaBol_ppr As Double
	Protected _VlTaxaBolConf_ppr As Double
	Protected _ValDescontoCusta_ppr As Double
	Protected _ValDescontoCustaConf_ppr As Double
	Protected _CapDescontoCusta_ppr As String
	Protected _ValDescontoImposto_ppr As Double
	Protected _ValDescontoImpostoConf_ppr As Double
	''' <summary>
	''' As a plain Date, an unset _DataCad_ppr reads as Date.MinValue, not as an absent value.
	''' </summary>
	Protected _DataCad_ppr As Date
	Protected _CapRepasse_ppr As String
	''' <summary>
	''' _NumeroBanco_ppr is Nullable while _ContaBanco_ppr is a String. An unset account reads as
	''' Nothing, but reading an unset bank number throws.
	''' </summary>
	Protected _NumeroBanco_ppr As Nullable(Of Integer)
	Protected _ContaBanco_ppr As String
	Protected _TipoSeguro_ppr As Nullable(Of Byte)
	Protected _ValorPrincipalPrice_ppr As Double
	Protected _ValorJurosPrice_ppr As Double
	Protected _CobrarJurosProRataPrimeiroMes_ppr As Boolean
	Protected _CapDescontoCondicional_ppr As String
	Protected _ValDescontoCondicional_ppr As Double
	Protected _ValDescontoCondicionalConf_ppr As Double
	Protected _NumMdrPreferencial_ppr As Nullable(Of Integer)

	''' <summary>
	''' Leaves every field at its default: numbers 0, strings Nothing, plain Dates Date.MinValue,
	''' Booleans False, and every Nullable field without a value. Callers using this constructor
	''' must set each Nullable-backed property before reading it.
	''' </summary>
	Public Sub New()

	End Sub

	''' <summary>
	''' Takes every value as a non-nullable argument, so after this call each Nullable field holds a
	''' value and none of the .Value getters can throw. An absent value cannot be expressed here;
	''' callers must pass a concrete number or date. Arguments follow the field declaration order,
	''' including VlAcresConf_ppr before VlAcres_ppr. A positional call that swaps two neighbours of
	''' the same type still compiles but stores the values in the wrong fields.
	''' </summary>
	Public Sub New(Num_ppr As Long, _
				User_ppr As String, _
				NumParcGer_ppr As Integer, _
				Tipo_ppr As String, _
				NumParc_ppr As Integer, _
				NumProp_ppr As Integer, _
				NumReceb_ppr As Double, _
				Data_ppr As Date, _
				PorcentVl_ppr As Double, _
				Valor_ppr As Double, _
				ValorConf_ppr As Double, _
				VlCorrecao_ppr As Double, _
				VlCorrecaoConf_ppr As Double, _
				VlMulta_ppr As Double, _
				VlMultaConf_ppr As Double, _
				VlJurosParc_ppr As Double, _
				VlJurosParcConf_ppr As Double, _
				VlJuros_ppr As Double, _
				VlJurosConf_ppr As Double, _
				VlDesconto_ppr As Double, _
				VlDescontoConf_ppr As Double, _
				VlAcresConf_ppr As Double, _
				VlAcres_ppr As Double, _
				Status_ppr As Byte, _
				UserDesc_ppr As String, _
				EParte_ppr As Byte, _
				Cap_ppr As String, _
				ValorResiduo_ppr As Double, _
				DtCalReaj_ppr As Date, _
				VlrDescAdiant_ppr As Double, _
				VlCorrecaoAtrConf_ppr As Double, _
				VlCorrecaoAtr_ppr As Double, _
				CapCorrecaoAtr_ppr As String, _
				CapJuros_ppr As String, _
				CapCorrecao_ppr As String, _
				CapMulta_ppr As String, _
				CapJurosAtr_ppr As String, _
				CapAcrescimo_ppr As String, _
				CapDesconto_ppr As String, _
				Anexos_ppr As Byte, _
				CapDescontoAntec_ppr As String, _
				VlJurosParcEmb_ppr As Double, _
				VlJurosParcEmbConf_ppr As Double, _
				VlCorrecaoEmb_ppr As Double, _
				VlCorrecaoEmbConf_ppr As Double, _
				CapTaxaBol_ppr As String, _
				VlTaxaBol_ppr As Double, _
				VlTaxaBolConf_ppr As Double, _
				ValDescontoCusta_ppr As Double, _
				ValDescontoCustaConf_ppr As Double, _
				CapDescontoCusta_ppr As String, _
				ValDescontoImposto_ppr As Double, _
				ValDescontoImpostoConf_ppr As Double, _
				DataCad_ppr As Date, _
				CapRepasse_ppr As String, _
				NumeroBanco_ppr As Integer, _
				ContaBanco_ppr As String, _
				TipoSeguro_ppr As Byte, _
				ValorPrincipalPrice_ppr As Double, _
				ValorJurosPrice_ppr As Double, _
				CobrarJurosProRataPrimeiroMes_ppr As Boolean, _
				CapDescontoCondicional_ppr As String, _
				ValDescontoCondicional_ppr As Double, _
				ValDescontoCondicionalConf_ppr As Double, _
				NumMdrPreferencial_ppr As Integer)

		' Each assignment goes through the Overridable property setter, not the field. A subclass
		' that overrides a setter therefore has its override run here, before the subclass
		' constructor's own body has executed.
		Me.Num_ppr = Num_ppr
		Me.User_ppr = User_ppr
		Me.NumParcGer_ppr = NumParcGer_ppr
		Me.Tipo_ppr = Tipo_ppr
		Me.NumParc_ppr = NumParc_ppr
		Me.NumProp_ppr = NumProp_ppr
		Me.NumReceb_ppr = NumReceb_ppr
		Me.Data_ppr = Data_ppr
		Me.PorcentVl_ppr = PorcentVl_ppr
		Me.Valor_ppr = Valor_ppr
		Me.ValorConf_ppr = ValorConf_ppr
		Me.VlCorrecao_ppr = VlCorrecao_ppr
		Me.VlCorrecaoConf_ppr = VlCorrecaoConf_ppr
		Me.VlMulta_ppr = VlMulta_ppr
		Me.VlMultaConf_ppr = VlMultaConf_ppr
		Me.VlJurosParc_ppr = VlJurosParc_ppr
		Me.VlJurosParcConf_ppr = VlJurosParcConf_ppr
		Me.VlJuros_ppr = VlJuros_ppr
		Me.VlJurosConf_ppr = VlJurosConf_ppr
		Me.VlDesconto_ppr = VlDesconto_ppr
		Me.VlDescontoConf_ppr = VlDescontoConf_ppr
		Me.VlAcresConf_ppr = VlAcresConf_ppr
		Me.VlAcres_ppr = VlAcres_ppr
		Me.Status_ppr = Status_ppr
		Me.UserDesc_ppr = UserDesc_ppr
		Me.EParte_ppr = EParte_ppr
		Me.Cap_ppr = Cap_ppr
		Me.ValorResiduo_ppr = ValorResiduo_ppr
		Me.DtCalReaj_ppr = DtCalReaj_ppr
		Me.VlrDescAdiant_ppr = VlrDescAdiant_ppr
		Me.VlCorrecaoAtrConf_ppr = VlCorrecaoAtrConf_ppr
		Me.VlCorrecaoAtr_ppr = VlCorrecaoAtr_ppr
		Me.CapCorrecaoAtr_ppr = CapCorrecaoAtr_ppr
		Me.CapJuros_ppr = CapJuros_ppr
		Me.CapCorrecao_ppr = CapCorrecao_ppr
		Me.CapMulta_ppr = CapMulta_ppr
		Me.CapJurosAtr_ppr = CapJurosAtr_ppr
		Me.CapAcrescimo_ppr = CapAcrescimo_ppr
		Me.CapDesconto_ppr = CapDesconto_ppr
		Me.Anexos_ppr = Anexos_ppr
		Me.CapDescontoAntec_ppr = CapDescontoAntec_ppr
		Me.VlJurosParcEmb_ppr = VlJurosParcEmb_ppr
		Me.VlJurosParcEmbConf_ppr = VlJurosParcEmbConf_ppr
		Me.VlCorrecaoEmb_ppr = VlCorrecaoEmb_ppr
		Me.VlCorrecaoEmbConf_ppr = VlCorrecaoEmbConf_ppr
		Me.CapTaxaBol_ppr = CapTaxaBol_ppr
		Me.VlTaxaBol_ppr = VlTaxaBol_ppr
		Me.VlTaxaBolConf_ppr = VlTaxaBolConf_ppr
		Me.ValDescontoCusta_ppr = ValDescontoCusta_ppr
		Me.ValDescontoCustaConf_ppr = ValDescontoCustaConf_ppr
		Me.CapDescontoCusta_ppr = CapDescontoCusta_ppr
		Me.ValDescontoImposto_ppr = ValDescontoImposto_ppr
		Me.ValDescontoImpostoConf_ppr = ValDescontoImpostoConf_ppr
		Me.DataCad_ppr = DataCad_ppr
		Me.CapRepasse_ppr = CapRepasse_ppr
		Me.NumeroBanco_ppr = NumeroBanco_ppr
		Me.ContaBanco_ppr = ContaBanco_ppr
		Me.TipoSeguro_ppr = TipoSeguro_ppr
		Me.ValorPrincipalPrice_ppr = ValorPrincipalPrice_ppr
		Me.ValorJurosPrice_ppr = ValorJurosPrice_ppr
		Me.CobrarJurosProRataPrimeiroMes_ppr = CobrarJurosProRataPrimeiroMes_ppr
		Me.CapDescontoCondicional_ppr = CapDescontoCondicional_ppr
		Me.ValDescontoCondicional_ppr = ValDescontoCondicional_ppr
		Me.ValDescontoCondicionalConf_ppr = ValDescontoCondicionalConf_ppr
		Me.NumMdrPreferencial_ppr = NumMdrPreferencial_ppr

	End Sub

''' <summary>
''' Each property passes straight through to its backing field, with no validation or conversion.
''' Overridable lets subclasses intercept reads and writes, and the full constructor is affected too
''' because it assigns through these setters.
''' </summary>
Public Overridable Property Num_ppr() As Long
	Get
		Return _Num_ppr
	End Get
	Set(ByVal value As Long)
		_Num_ppr = value
	End Set
End Property

Public Overridable Property User_ppr() As String
	Get
		Return _User_ppr
	End Get
	Set(ByVal value As String)
		_User_ppr = value
	End Set
End Property

Public Overridable Property NumParcGer_ppr() As Integer
	Get
		Return _NumParcGer_ppr
	End Get
	Set(ByVal value As Integer)
		_NumParcGer_ppr = value
	End Set
End Property

Public Overridable Property Tipo_ppr() As String
	Get
		Return _Tipo_ppr
	End Get
	Set(ByVal value As String)
		_Tipo_ppr = value
	End Set
End Property

Public Overridable Property NumParc_ppr() As Integer
	Get
		Return _NumParc_ppr
	End Get
	Set(ByVal value As Integer)
		_NumParc_ppr = value
	End Set
End Property

Public Overridable Property NumProp_ppr() As Integer
	Get
		Return _NumProp_ppr
	End Get
	Set(ByVal value As Integer)
		_NumProp_ppr = value
	End Set
End Property

''' <summary>
''' For Nullable-backed properties the getter unwraps with .Value and throws
''' InvalidOperationException when the field was never set. The setter always stores a value, so
''' once written, the field cannot be returned to the unset state through this property.
''' </summary>
Public Overridable Property NumReceb_ppr() As Double
	Get
		Return _NumReceb_ppr.Value
	End Get
	Set(ByVal value As Double)
		_NumReceb_ppr = value
	End Set
End Property

''' <summary>
''' Date and DateTime are the same type in VB, so exposing the Nullable(Of Date) field as DateTime
''' involves no conversion. An unset value throws on read, like the numeric Nullable properties.
''' </summary>
Public Overridable Property Data_ppr() As DateTime
	Get
		Return _Data_ppr.Value
	End Get
	Set(ByVal value As DateTime)
		_Data_ppr = value
	End Set
End Property

Public Overridable Property PorcentVl_ppr() As Double
	Get
		Return _PorcentVl_ppr.Value
	End Get
	Set(ByVal value As Double)
		_PorcentVl_ppr = value
	End Set
End Property

Public Overridable Property Valor_ppr() As Double
	Get
		Return _Valor_ppr.Value
	End Get
	Set(ByVal value As Double)
		_Valor_ppr = value
	End Set
End Property

Public Overridable Property ValorConf_ppr() As Double
	Get
		Return _ValorConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_ValorConf_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecao_ppr() As Double
	Get
		Return _VlCorrecao_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlCorrecao_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecaoConf_ppr() As Double
	Get
		Return _VlCorrecaoConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlCorrecaoConf_ppr = value
	End Set
End Property

Public Overridable Property VlMulta_ppr() As Double
	Get
		Return _VlMulta_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlMulta_ppr = value
	End Set
End Property

Public Overridable Property VlMultaConf_ppr() As Double
	Get
		Return _VlMultaConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlMultaConf_ppr = value
	End Set
End Property

Public Overridable Property VlJurosParc_ppr() As Double
	Get
		Return _VlJurosParc_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlJurosParc_ppr = value
	End Set
End Property

Public Overridable Property VlJurosParcConf_ppr() As Double
	Get
		Return _VlJurosParcConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlJurosParcConf_ppr = value
	End Set
End Property

Public Overridable Property VlJuros_ppr() As Double
	Get
		Return _VlJuros_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlJuros_ppr = value
	End Set
End Property

Public Overridable Property VlJurosConf_ppr() As Double
	Get
		Return _VlJurosConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlJurosConf_ppr = value
	End Set
End Property

Public Overridable Property VlDesconto_ppr() As Double
	Get
		Return _VlDesconto_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlDesconto_ppr = value
	End Set
End Property

Public Overridable Property VlDescontoConf_ppr() As Double
	Get
		Return _VlDescontoConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlDescontoConf_ppr = value
	End Set
End Property

Public Overridable Property VlAcresConf_ppr() As Double
	Get
		Return _VlAcresConf_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlAcresConf_ppr = value
	End Set
End Property

Public Overridable Property VlAcres_ppr() As Double
	Get
		Return _VlAcres_ppr.Value
	End Get
	Set(ByVal value As Double)
		_VlAcres_ppr = value
	End Set
End Property

''' <summary>
''' Byte holds 0 to 255. A caller that converts a wider value, such as an Integer 256, gets an
''' OverflowException at the call site before this setter runs.
''' </summary>
Public Overridable Property Status_ppr() As Byte
	Get
		Return _Status_ppr.Value
	End Get
	Set(ByVal value As Byte)
		_Status_ppr = value
	End Set
End Property

Public Overridable Property UserDesc_ppr() As String
	Get
		Return _UserDesc_ppr
	End Get
	Set(ByVal value As String)
		_UserDesc_ppr = value
	End Set
End Property

Public Overridable Property EParte_ppr() As Byte
	Get
		Return _EParte_ppr
	End Get
	Set(ByVal value As Byte)
		_EParte_ppr = value
	End Set
End Property

Public Overridable Property Cap_ppr() As String
	Get
		Return _Cap_ppr
	End Get
	Set(ByVal value As String)
		_Cap_ppr = value
	End Set
End Property

Public Overridable Property ValorResiduo_ppr() As Double
	Get
		Return _ValorResiduo_ppr.Value
	End Get
	Set(ByVal value As Double)
		_ValorResiduo_ppr = value
	End Set
End Property

Public Overridable Property DtCalReaj_ppr() As DateTime
	Get
		Return _DtCalReaj_ppr.Value
	End Get
	Set(ByVal value As DateTime)
		_DtCalReaj_ppr = value
	End Set
End Property

''' <summary>
''' From here on, most properties return a non-Nullable field directly, so they never throw and read
''' 0, Nothing or False when unset. The exceptions in this stretch are Anexos_ppr, NumeroBanco_ppr,
''' TipoSeguro_ppr and NumMdrPreferencial_ppr, which still unwrap with .Value.
''' </summary>
Public Overridable Property VlrDescAdiant_ppr() As Double
	Get
		Return _VlrDescAdiant_ppr
	End Get
	Set(ByVal value As Double)
		_VlrDescAdiant_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecaoAtrConf_ppr() As Double
	Get
		Return _VlCorrecaoAtrConf_ppr
	End Get
	Set(ByVal value As Double)
		_VlCorrecaoAtrConf_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecaoAtr_ppr() As Double
	Get
		Return _VlCorrecaoAtr_ppr
	End Get
	Set(ByVal value As Double)
		_VlCorrecaoAtr_ppr = value
	End Set
End Property

Public Overridable Property CapCorrecaoAtr_ppr() As String
	Get
		Return _CapCorrecaoAtr_ppr
	End Get
	Set(ByVal value As String)
		_CapCorrecaoAtr_ppr = value
	End Set
End Property

Public Overridable Property CapJuros_ppr() As String
	Get
		Return _CapJuros_ppr
	End Get
	Set(ByVal value As String)
		_CapJuros_ppr = value
	End Set
End Property

Public Overridable Property CapCorrecao_ppr() As String
	Get
		Return _CapCorrecao_ppr
	End Get
	Set(ByVal value As String)
		_CapCorrecao_ppr = value
	End Set
End Property

Public Overridable Property CapMulta_ppr() As String
	Get
		Return _CapMulta_ppr
	End Get
	Set(ByVal value As String)
		_CapMulta_ppr = value
	End Set
End Property

Public Overridable Property CapJurosAtr_ppr() As String
	Get
		Return _CapJurosAtr_ppr
	End Get
	Set(ByVal value As String)
		_CapJurosAtr_ppr = value
	End Set
End Property

Public Overridable Property CapAcrescimo_ppr() As String
	Get
		Return _CapAcrescimo_ppr
	End Get
	Set(ByVal value As String)
		_CapAcrescimo_ppr = value
	End Set
End Property

Public Overridable Property CapDesconto_ppr() As String
	Get
		Return _CapDesconto_ppr
	End Get
	Set(ByVal value As String)
		_CapDesconto_ppr = value
	End Set
End Property

''' <summary>
''' Anexos_ppr is backed by a Nullable(Of Byte) and unwraps with .Value, so it throws when unset
''' even though the string and Double properties around it do not.
''' </summary>
Public Overridable Property Anexos_ppr() As Byte
	Get
		Return _Anexos_ppr.Value
	End Get
	Set(ByVal value As Byte)
		_Anexos_ppr = value
	End Set
End Property

Public Overridable Property CapDescontoAntec_ppr() As String
	Get
		Return _CapDescontoAntec_ppr
	End Get
	Set(ByVal value As String)
		_CapDescontoAntec_ppr = value
	End Set
End Property

Public Overridable Property VlJurosParcEmb_ppr() As Double
	Get
		Return _VlJurosParcEmb_ppr
	End Get
	Set(ByVal value As Double)
		_VlJurosParcEmb_ppr = value
	End Set
End Property

Public Overridable Property VlJurosParcEmbConf_ppr() As Double
	Get
		Return _VlJurosParcEmbConf_ppr
	End Get
	Set(ByVal value As Double)
		_VlJurosParcEmbConf_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecaoEmb_ppr() As Double
	Get
		Return _VlCorrecaoEmb_ppr
	End Get
	Set(ByVal value As Double)
		_VlCorrecaoEmb_ppr = value
	End Set
End Property

Public Overridable Property VlCorrecaoEmbConf_ppr() As Double
	Get
		Return _VlCorrecaoEmbConf_ppr
	End Get
	Set(ByVal value As Double)
		_VlCorrecaoEmbConf_ppr = value
	End Set
End Property

Public Overridable Property CapTaxaBol_ppr() As String
	Get
		Return _CapTaxaBol_ppr
	End Get
	Set(ByVal value As String)
		_CapTaxaBol_ppr = value
	End Set
End Property

Public Overridable Property VlTaxaBol_ppr() As Double
	Get
		Return _VlTaxaBol_ppr
	End Get
	Set(ByVal value As Double)
		_VlTaxaBol_ppr = value
	End Set
End Property

Public Overridable Property VlTaxaBolConf_ppr() As Double
	Get
		Return _VlTaxaBolConf_ppr
	End Get
	Set(ByVal value As Double)
		_VlTaxaBolConf_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoCusta_ppr() As Double
	Get
		Return _ValDescontoCusta_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoCusta_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoCustaConf_ppr() As Double
	Get
		Return _ValDescontoCustaConf_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoCustaConf_ppr = value
	End Set
End Property

Public Overridable Property CapDescontoCusta_ppr() As String
	Get
		Return _CapDescontoCusta_ppr
	End Get
	Set(ByVal value As String)
		_CapDescontoCusta_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoImposto_ppr() As Double
	Get
		Return _ValDescontoImposto_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoImposto_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoImpostoConf_ppr() As Double
	Get
		Return _ValDescontoImpostoConf_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoImpostoConf_ppr = value
	End Set
End Property

''' <summary>
''' DataCad_ppr returns the plain Date field, so an instance that never received a value reports
''' Date.MinValue. Code checking for a missing value must compare against that, since no exception
''' is raised.
''' </summary>
Public Overridable Property DataCad_ppr() As DateTime
	Get
		Return _DataCad_ppr
	End Get
	Set(ByVal value As DateTime)
		_DataCad_ppr = value
	End Set
End Property

Public Overridable Property CapRepasse_ppr() As String
	Get
		Return _CapRepasse_ppr
	End Get
	Set(ByVal value As String)
		_CapRepasse_ppr = value
	End Set
End Property

''' <summary>
''' NumeroBanco_ppr throws when unset, while ContaBanco_ppr returns Nothing. Code reading both must
''' handle the two cases differently.
''' </summary>
Public Overridable Property NumeroBanco_ppr() As Integer
	Get
		Return _NumeroBanco_ppr.Value
	End Get
	Set(ByVal value As Integer)
		_NumeroBanco_ppr = value
	End Set
End Property

Public Overridable Property ContaBanco_ppr() As String
	Get
		Return _ContaBanco_ppr
	End Get
	Set(ByVal value As String)
		_ContaBanco_ppr = value
	End Set
End Property

Public Overridable Property TipoSeguro_ppr() As Byte
	Get
		Return _TipoSeguro_ppr.Value
	End Get
	Set(ByVal value As Byte)
		_TipoSeguro_ppr = value
	End Set
End Property

Public Overridable Property ValorPrincipalPrice_ppr() As Double
	Get
		Return _ValorPrincipalPrice_ppr
	End Get
	Set(ByVal value As Double)
		_ValorPrincipalPrice_ppr = value
	End Set
End Property

Public Overridable Property ValorJurosPrice_ppr() As Double
	Get
		Return _ValorJurosPrice_ppr
	End Get
	Set(ByVal value As Double)
		_ValorJurosPrice_ppr = value
	End Set
End Property

''' <summary>
''' A plain Boolean, so an instance built with the empty constructor reports False until it is set.
''' </summary>
Public Overridable Property CobrarJurosProRataPrimeiroMes_ppr() As Boolean
	Get
		Return _CobrarJurosProRataPrimeiroMes_ppr
	End Get
	Set(ByVal value As Boolean)
		_CobrarJurosProRataPrimeiroMes_ppr = value
	End Set
End Property

Public Overridable Property CapDescontoCondicional_ppr() As String
	Get
		Return _CapDescontoCondicional_ppr
	End Get
	Set(ByVal value As String)
		_CapDescontoCondicional_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoCondicional_ppr() As Double
	Get
		Return _ValDescontoCondicional_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoCondicional_ppr = value
	End Set
End Property

Public Overridable Property ValDescontoCondicionalConf_ppr() As Double
	Get
		Return _ValDescontoCondicionalConf_ppr
	End Get
	Set(ByVal value As Double)
		_ValDescontoCondicionalConf_ppr = value
	End Set
End Property

''' <summary>
''' Last of the Nullable-backed properties. Reading it on an instance from the empty constructor
''' throws until a value is assigned.
''' </summary>
Public Overridable Property NumMdrPreferencial_ppr() As Integer
	Get
		Return _NumMdrPreferencial_ppr.Value
	End Get
	Set(ByVal value As Integer)
		_NumMdrPreferencial_ppr = value
	End Set
End Property

   ''' <summary>
   ''' Stays Nothing until the first ColumnNames call. The cache belongs to each instance, so every
   ''' PropostaParcelaRecebidaInfo creates its own column-names object.
   ''' </summary>
   Private _columnNames As _PropostaParcelaRecebida.PropostaParcelaRecebidaColumnNames
   ''' <summary>
   ''' Returns the same object reference on every call for a given instance, so all callers of that
   ''' instance share one column-names object.
   ''' </summary>
   Public Function ColumnNames() As _PropostaParcelaRecebida.PropostaParcelaRecebidaColumnNames
       ' The Is Nothing check means the object is built only on the first call; later calls skip
       ' construction and reuse the stored instance.
       If _columnNames Is Nothing Then _columnNames = New _PropostaParcelaRecebida.PropostaParcelaRecebidaColumnNames
       Return _columnNames
   End Function

End Class
