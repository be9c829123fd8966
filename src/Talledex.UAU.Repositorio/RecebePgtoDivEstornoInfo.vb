' Holds one RecebePgtoDivEstorno record as typed properties. It is filled either property by
' property after the parameterless constructor, or in one call through the thirty-argument
' constructor. Only DataContabil_rpde keeps its value in a Nullable field and throws when read
' before being set. Every other property falls back to zero, Nothing or DateTime.MinValue. The
' many Cap*_rpde members are plain strings stored exactly as given, with no parsing or checking
' here.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ClassInterfaceType
Imports _RecebePgtoDivEstorno ' Nome tabela

''' <summary>
''' AutoDual exposes the public members as a dual COM interface in their declared layout. Adding or
''' reordering members, including anywhere in the long list below, changes that interface for
''' early-bound COM clients.
''' </summary>
<ClassInterface(AutoDual)> _
Public Class RecebePgtoDivEstornoInfo
	Inherits Info

#Region "Construtores"
	' --Código implementado manualmente
	
	' --Construtores manuais
	
	Public Sub New()
		' After this constructor, DataContabil_rpde is the only property whose read throws. The
		' other dates read as DateTime.MinValue, and the strings read as Nothing.
		MyBase.New
	End Sub
	
	''' <summary>
	''' Takes the thirty values in the same order as the properties are declared below. Positional
	''' callers depend on this order, so adding a parameter anywhere but the end shifts every later
	''' argument. Each value goes through its Overridable setter, so overrides in subclasses run.
	''' Info's parameterless constructor runs implicitly before these assignments.
	''' </summary>
	Public Sub New(ByVal Empresa_rpde As Int16, ByVal NumReceb_rpde As Int32, ByVal TipoRpg_rpde As String, ByVal NumCont_rpde As Int16, ByVal NumParc_rpde As Int32, ByVal NumVend_rpde As Int32, ByVal Obra_rpde As String, ByVal ParcType_rpde As String, ByVal Tipo_rpde As String, ByVal NumParcGer_rpde As Int32, ByVal Cap_rpde As String, ByVal CapCorrecaoAtr_rpde As String, ByVal CapJuros_rpde As String, ByVal CapCorrecao_rpde As String, ByVal CapMulta_rpde As String, ByVal CapJurosAtr_rpde As String, ByVal CapAcrescimo_rpde As String, ByVal CapDesconto_rpde As String, ByVal CapDescontoAntec_rpde As String, ByVal CapTaxaBol_rpde As String, ByVal CapDescontoCusta_rpde As String, ByVal CapRepasse_rpde As String, ByVal HistLancRec_rpde As String, ByVal DataContabil_rpde As DateTime, ByVal DataVenci_rpde As DateTime, ByVal DataRec_rpde As DateTime, ByVal TotParcGrupo_rpde As Int16, ByVal DataCad_rpde As DateTime, ByVal UsrCad_rpde As String, ByVal CapDescontoCondicional_rpde As String)
		' Me. is needed on each line because every parameter shadows the property of the same
		' name.
		Me.Empresa_rpde = Empresa_rpde
		Me.NumReceb_rpde = NumReceb_rpde
		Me.TipoRpg_rpde = TipoRpg_rpde
		Me.NumCont_rpde = NumCont_rpde
		Me.NumParc_rpde = NumParc_rpde
		Me.NumVend_rpde = NumVend_rpde
		Me.Obra_rpde = Obra_rpde
		Me.ParcType_rpde = ParcType_rpde
		Me.Tipo_rpde = Tipo_rpde
		Me.NumParcGer_rpde = NumParcGer_rpde
		Me.Cap_rpde = Cap_rpde
		Me.CapCorrecaoAtr_rpde = CapCorrecaoAtr_rpde
		Me.CapJuros_rpde = CapJuros_rpde
		Me.CapCorrecao_rpde = CapCorrecao_rpde
		Me.CapMulta_rpde = CapMulta_rpde
		Me.CapJurosAtr_rpde = CapJurosAtr_rpde
		Me.CapAcrescimo_rpde = CapAcrescimo_rpde
		Me.CapDesconto_rpde = CapDesconto_rpde
		Me.CapDescontoAntec_rpde = CapDescontoAntec_rpde
		Me.CapTaxaBol_rpde = CapTaxaBol_rpde
		Me.CapDescontoCusta_rpde = CapDescontoCusta_rpde
		Me.CapRepasse_rpde = CapRepasse_rpde
		Me.HistLancRec_rpde = HistLancRec_rpde
		Me.DataContabil_rpde = DataContabil_rpde
		Me.DataVenci_rpde = DataVenci_rpde
		Me.DataRec_rpde = DataRec_rpde
		Me.TotParcGrupo_rpde = TotParcGrupo_rpde
		Me.DataCad_rpde = DataCad_rpde
		Me.UsrCad_rpde = UsrCad_rpde
		Me.CapDescontoCondicional_rpde = CapDescontoCondicional_rpde
		
	End Sub
	
#End Region

#Region "Propriedades"
	
	Public Overridable Property Empresa_rpde() As Int16
		Get
			Return  _Empresa_rpde
		End Get
		Set(ByVal Value As Int16)
			_Empresa_rpde = Value
		End Set
	End Property
	Private _Empresa_rpde As Int16 
	
	Public Overridable Property NumReceb_rpde() As Int32
		Get
			Return  _NumReceb_rpde
		End Get
		Set(ByVal Value As Int32)
			_NumReceb_rpde = Value
		End Set
	End Property
	Private _NumReceb_rpde As Int32 
	
	''' <summary>
	''' TipoRpg_rpde and Tipo_rpde are separate string properties stored independently; setting one
	''' never changes the other.
	''' </summary>
	Public Overridable Property TipoRpg_rpde() As String
		Get
			Return  _TipoRpg_rpde
		End Get
		Set(ByVal Value As String)
			_TipoRpg_rpde = Value
		End Set
	End Property
	Private _TipoRpg_rpde As String 
	
	Public Overridable Property NumCont_rpde() As Int16
		Get
			Return  _NumCont_rpde
		End Get
		Set(ByVal Value As Int16)
			_NumCont_rpde = Value
		End Set
	End Property
	Private _NumCont_rpde As Int16 
	
	Public Overridable Property NumParc_rpde() As Int32
		Get
			Return  _NumParc_rpde
		End Get
		Set(ByVal Value As Int32)
			_NumParc_rpde = Value
		End Set
	End Property
	Private _NumParc_rpde As Int32 
	
	Public Overridable Property NumVend_rpde() As Int32
		Get
			Return  _NumVend_rpde
		End Get
		Set(ByVal Value As Int32)
			_NumVend_rpde = Value
		End Set
	End Property
	Private _NumVend_rpde As Int32 
	
	Public Overridable Property Obra_rpde() As String
		Get
			Return  _Obra_rpde
		End Get
		Set(ByVal Value As String)
			_Obra_rpde = Value
		End Set
	End Property
	Private _Obra_rpde As String 
	
	Public Overridable Property ParcType_rpde() As String
		Get
			Return  _ParcType_rpde
		End Get
		Set(ByVal Value As String)
			_ParcType_rpde = Value
		End Set
	End Property
	Private _ParcType_rpde As String 
	
	Public Overridable Property Tipo_rpde() As String
		Get
			Return  _Tipo_rpde
		End Get
		Set(ByVal Value As String)
			_Tipo_rpde = Value
		End Set
	End Property
	Private _Tipo_rpde As String 
	
	Public Overridable Property NumParcGer_rpde() As Int32
		Get
			Return  _NumParcGer_rpde
		End Get
		Set(ByVal Value As Int32)
			_NumParcGer_rpde = Value
		End Set
	End Property
	Private _NumParcGer_rpde As Int32 
	
	''' <summary>
	''' The value is stored as a string and returned unchanged; an unset value reads as Nothing.
	''' </summary>
	Public Overridable Property Cap_rpde() As String
		Get
			Return  _Cap_rpde
		End Get
		Set(ByVal Value As String)
			_Cap_rpde = Value
		End Set
	End Property
	Private _Cap_rpde As String 
	
	Public Overridable Property CapCorrecaoAtr_rpde() As String
		Get
			Return  _CapCorrecaoAtr_rpde
		End Get
		Set(ByVal Value As String)
			_CapCorrecaoAtr_rpde = Value
		End Set
	End Property
	Private _CapCorrecaoAtr_rpde As String 
	
	Public Overridable Property CapJuros_rpde() As String
		Get
			Return  _CapJuros_rpde
		End Get
		Set(ByVal Value As String)
			_CapJuros_rpde = Value
		End Set
	End Property
	Private _CapJuros_rpde As String 
	
	Public Overridable Property CapCorrecao_rpde() As String
		Get
			Return  _CapCorrecao_rpde
		End Get
		Set(ByVal Value As String)
			_CapCorrecao_rpde = Value
		End Set
	End Property
	Private _CapCorrecao_rpde As String 
	
	Public Overridable Property CapMulta_rpde() As String
		Get
			Return  _CapMulta_rpde
		End Get
		Set(ByVal Value As String)
			_CapMulta_rpde = Value
		End Set
	End Property
	Private _CapMulta_rpde As String 
	
	Public Overridable Property CapJurosAtr_rpde() As String
		Get
			Return  _CapJurosAtr_rpde
		End Get
		Set(ByVal Value As String)
			_CapJurosAtr_rpde = Value
		End Set
	End Property
	Private _CapJurosAtr_rpde As String 
	
	Public Overridable Property CapAcrescimo_rpde() As String
		Get
			Return  _CapAcrescimo_rpde
		End Get
		Set(ByVal Value As String)
			_CapAcrescimo_rpde = Value
		End Set
	End Property
	Private _CapAcrescimo_rpde As String 
	
	Public Overridable Property CapDesconto_rpde() As String
		Get
			Return  _CapDesconto_rpde
		End Get
		Set(ByVal Value As String)
			_CapDesconto_rpde = Value
		End Set
	End Property
	Private _CapDesconto_rpde As String 
	
	Public Overridable Property CapDescontoAntec_rpde() As String
		Get
			Return  _CapDescontoAntec_rpde
		End Get
		Set(ByVal Value As String)
			_CapDescontoAntec_rpde = Value
		End Set
	End Property
	Private _CapDescontoAntec_rpde As String 
	
	Public Overridable Property CapTaxaBol_rpde() As String
		Get
			Return  _CapTaxaBol_rpde
		End Get
		Set(ByVal Value As String)
			_CapTaxaBol_rpde = Value
		End Set
	End Property
	Private _CapTaxaBol_rpde As String 
	
	Public Overridable Property CapDescontoCusta_rpde() As String
		Get
			Return  _CapDescontoCusta_rpde
		End Get
		Set(ByVal Value As String)
			_CapDescontoCusta_rpde = Value
		End Set
	End Property
	Private _CapDescontoCusta_rpde As String 
	
	Public Overridable Property CapRepasse_rpde() As String
		Get
			Return  _CapRepasse_rpde
		End Get
		Set(ByVal Value As String)
			_CapRepasse_rpde = Value
		End Set
	End Property
	Private _CapRepasse_rpde As String 
	
	Public Overridable Property HistLancRec_rpde() As String
		Get
			Return  _HistLancRec_rpde
		End Get
		Set(ByVal Value As String)
			_HistLancRec_rpde = Value
		End Set
	End Property
	Private _HistLancRec_rpde As String 
	
	Public Overridable Property DataContabil_rpde() As DateTime
		Get
			' Reading .Value on the empty DateTime? throws InvalidOperationException, so this is
			' the one date in the class that must be assigned before it is read.
			Return  _DataContabil_rpde.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataContabil_rpde = Value
		End Set
	End Property
	''' <summary>
	''' This is the only Nullable backing field here; the other dates use plain DateTime fields.
	''' </summary>
	Private _DataContabil_rpde As DateTime? 
	
	Public Overridable Property DataVenci_rpde() As DateTime
		Get
			' This is a plain DateTime, so if never set it returns DateTime.MinValue instead of
			' throwing. A caller cannot tell an unset due date from one explicitly set to that
			' value.
			Return  _DataVenci_rpde
		End Get
		Set(ByVal Value As DateTime)
			_DataVenci_rpde = Value
		End Set
	End Property
	Private _DataVenci_rpde As DateTime 
	
	Public Overridable Property DataRec_rpde() As DateTime
		Get
			' Behaves the same as DataVenci_rpde: an unset value returns DateTime.MinValue.
			Return  _DataRec_rpde
		End Get
		Set(ByVal Value As DateTime)
			_DataRec_rpde = Value
		End Set
	End Property
	Private _DataRec_rpde As DateTime 
	
	Public Overridable Property TotParcGrupo_rpde() As Int16
		Get
			Return  _TotParcGrupo_rpde
		End Get
		Set(ByVal Value As Int16)
			_TotParcGrupo_rpde = Value
		End Set
	End Property
	Private _TotParcGrupo_rpde As Int16 
	
	Public Overridable Property DataCad_rpde() As DateTime
		Get
			' This is also a plain DateTime, so an unfilled record reads DateTime.MinValue here as
			' well.
			Return  _DataCad_rpde
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_rpde = Value
		End Set
	End Property
	Private _DataCad_rpde As DateTime 
	
	Public Overridable Property UsrCad_rpde() As String
		Get
			Return  _UsrCad_rpde
		End Get
		Set(ByVal Value As String)
			_UsrCad_rpde = Value
		End Set
	End Property
	Private _UsrCad_rpde As String 
	
	Public Overridable Property CapDescontoCondicional_rpde() As String
		Get
			' Declared last, so it is also the last constructor parameter, even though it sits
			' apart from the other Cap*_rpde properties.
			Return  _CapDescontoCondicional_rpde
		End Get
		Set(ByVal Value As String)
			_CapDescontoCondicional_rpde = Value
		End Set
	End Property
	Private _CapDescontoCondicional_rpde As String 
	
#End Region
	
#Region "ColumnNames"
	
	''' <summary>
	''' Holds Nothing until the first ColumnNames call, then holds the cached column-names object
	''' for as long as this instance lives.
	''' </summary>
	Private clu As _RecebePgtoDivEstorno.RecebePgtoDivEstornoColumnNames
	Public Function ColumnNames() As _RecebePgtoDivEstorno.RecebePgtoDivEstornoColumnNames
		' Creates the object only when clu is still Nothing, so repeated calls on one instance
		' return the same object.
		If clu Is Nothing Then clu = New _RecebePgtoDivEstorno.RecebePgtoDivEstornoColumnNames()
		Return clu
	End Function
	
#End Region

End Class
