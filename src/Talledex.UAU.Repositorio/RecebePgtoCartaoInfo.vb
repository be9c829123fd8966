' Holds one RecebePgtoCartao record as typed properties for the data layer and COM clients. It is
' filled either one property at a time after the parameterless constructor, or all at once by the
' sixteen-argument constructor. Banco_rpc, TotalParcelas_rpc, EntSai_Rpc and NumEs_Rpc are backed
' by Nullable fields whose getters read .Value and throw until assigned. The other properties
' return zero or Nothing when unset. ColumnNames lazily builds and caches one column-names object
' per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ClassInterfaceType
Imports _RecebePgtoCartao ' Nome tabela

''' <summary>
''' AutoDual exposes a dual COM interface tied to the public member layout, so changing the order of
''' members affects early-bound COM callers.
''' </summary>
<ClassInterface(AutoDual)> _
Public Class RecebePgtoCartaoInfo
	Inherits Info

#Region "Construtores"
	' --Código implementado manualmente
	
	' --Construtores manuais
	
	Public Sub New()
		' This leaves the four Nullable fields empty, so Banco_rpc, TotalParcelas_rpc, EntSai_Rpc
		' and NumEs_Rpc throw InvalidOperationException when read before being set.
		MyBase.New
	End Sub
	
	''' <summary>
	''' Arguments match the property declaration order. Each one is assigned through its Overridable
	''' setter, so subclass overrides run, and every Nullable field ends up holding a value.
	''' </summary>
	Public Sub New(ByVal NumReceb_rpc As Int32, ByVal Tipo_rpc As String, ByVal NumCont_rpc As Int16, ByVal Empresa_rpc As Int16, ByVal Conta_rpc As String, ByVal Banco_rpc As Int16, ByVal NumTerminal_rpc As Int32, ByVal NSU_rpc As String, ByVal NumReferencia_rpc As String, ByVal CodAutorizacao_rpc As String, ByVal ValorTaxaCartao_rpc As Double, ByVal Modalidade_rpc As Int16, ByVal TotalParcelas_rpc As Int16, ByVal NumResumoVenda_rpc As String, ByVal EntSai_Rpc As Byte, ByVal NumEs_Rpc As Int32)
		Me.NumReceb_rpc = NumReceb_rpc
		Me.Tipo_rpc = Tipo_rpc
		Me.NumCont_rpc = NumCont_rpc
		Me.Empresa_rpc = Empresa_rpc
		Me.Conta_rpc = Conta_rpc
		Me.Banco_rpc = Banco_rpc
		Me.NumTerminal_rpc = NumTerminal_rpc
		Me.NSU_rpc = NSU_rpc
		Me.NumReferencia_rpc = NumReferencia_rpc
		Me.CodAutorizacao_rpc = CodAutorizacao_rpc
		Me.ValorTaxaCartao_rpc = ValorTaxaCartao_rpc
		Me.Modalidade_rpc = Modalidade_rpc
		Me.TotalParcelas_rpc = TotalParcelas_rpc
		Me.NumResumoVenda_rpc = NumResumoVenda_rpc
		Me.EntSai_Rpc = EntSai_Rpc
		Me.NumEs_Rpc = NumEs_Rpc
		
	End Sub
	
#End Region

#Region "Propriedades"
	
	Public Overridable Property NumReceb_rpc() As Int32
		Get
			Return  _NumReceb_rpc
		End Get
		Set(ByVal Value As Int32)
			_NumReceb_rpc = Value
		End Set
	End Property
	Private _NumReceb_rpc As Int32 
	
	Public Overridable Property Tipo_rpc() As String
		Get
			Return  _Tipo_rpc
		End Get
		Set(ByVal Value As String)
			_Tipo_rpc = Value
		End Set
	End Property
	Private _Tipo_rpc As String 
	
	Public Overridable Property NumCont_rpc() As Int16
		Get
			Return  _NumCont_rpc
		End Get
		Set(ByVal Value As Int16)
			_NumCont_rpc = Value
		End Set
	End Property
	Private _NumCont_rpc As Int16 
	
	Public Overridable Property Empresa_rpc() As Int16
		Get
			Return  _Empresa_rpc
		End Get
		Set(ByVal Value As Int16)
			_Empresa_rpc = Value
		End Set
	End Property
	Private _Empresa_rpc As Int16 
	
	Public Overridable Property Conta_rpc() As String
		Get
			Return  _Conta_rpc
		End Get
		Set(ByVal Value As String)
			_Conta_rpc = Value
		End Set
	End Property
	Private _Conta_rpc As String 
	
	Public Overridable Property Banco_rpc() As Int16
		Get
			' Unlike Empresa_rpc, an unset Banco_rpc throws instead of returning 0.
			Return  _Banco_rpc.Value
		End Get
		Set(ByVal Value As Int16)
			_Banco_rpc = Value
		End Set
	End Property
	Private _Banco_rpc As Int16? 
	
	Public Overridable Property NumTerminal_rpc() As Int32
		Get
			Return  _NumTerminal_rpc
		End Get
		Set(ByVal Value As Int32)
			_NumTerminal_rpc = Value
		End Set
	End Property
	Private _NumTerminal_rpc As Int32 
	
	Public Overridable Property NSU_rpc() As String
		Get
			Return  _NSU_rpc
		End Get
		Set(ByVal Value As String)
			_NSU_rpc = Value
		End Set
	End Property
	Private _NSU_rpc As String 
	
	Public Overridable Property NumReferencia_rpc() As String
		Get
			Return  _NumReferencia_rpc
		End Get
		Set(ByVal Value As String)
			_NumReferencia_rpc = Value
		End Set
	End Property
	Private _NumReferencia_rpc As String 
	
	Public Overridable Property CodAutorizacao_rpc() As String
		Get
			Return  _CodAutorizacao_rpc
		End Get
		Set(ByVal Value As String)
			_CodAutorizacao_rpc = Value
		End Set
	End Property
	Private _CodAutorizacao_rpc As String 
	
	Public Overridable Property ValorTaxaCartao_rpc() As Double
		Get
			' This is a plain Double, so an unset fee reads as 0.0 and cannot be told apart from a
			' fee explicitly set to zero.
			Return  _ValorTaxaCartao_rpc
		End Get
		Set(ByVal Value As Double)
			_ValorTaxaCartao_rpc = Value
		End Set
	End Property
	Private _ValorTaxaCartao_rpc As Double 
	
	Public Overridable Property Modalidade_rpc() As Int16
		Get
			Return  _Modalidade_rpc
		End Get
		Set(ByVal Value As Int16)
			_Modalidade_rpc = Value
		End Set
	End Property
	Private _Modalidade_rpc As Int16 
	
	Public Overridable Property TotalParcelas_rpc() As Int16
		Get
			' This throws if the property was never assigned, so any value returned here was set
			' explicitly, including zero.
			Return  _TotalParcelas_rpc.Value
		End Get
		Set(ByVal Value As Int16)
			_TotalParcelas_rpc = Value
		End Set
	End Property
	Private _TotalParcelas_rpc As Int16? 
	
	Public Overridable Property NumResumoVenda_rpc() As String
		Get
			Return  _NumResumoVenda_rpc
		End Get
		Set(ByVal Value As String)
			_NumResumoVenda_rpc = Value
		End Set
	End Property
	Private _NumResumoVenda_rpc As String 
	
	Public Overridable Property EntSai_Rpc() As Byte
		Get
			' The type is Byte, so any value from 0 to 255 is stored as given; nothing in this
			' class limits it to particular codes. Reading it while unset throws.
			Return  _EntSai_Rpc.Value
		End Get
		Set(ByVal Value As Byte)
			_EntSai_Rpc = Value
		End Set
	End Property
	Private _EntSai_Rpc As Byte? 
	
	Public Overridable Property NumEs_Rpc() As Int32
		Get
			Return  _NumEs_Rpc.Value
		End Get
		Set(ByVal Value As Int32)
			_NumEs_Rpc = Value
		End Set
	End Property
	Private _NumEs_Rpc As Int32? 
	
#End Region
	
#Region "ColumnNames"
	
	Private clt As _RecebePgtoCartao.RecebePgtoCartaoColumnNames
	Public Function ColumnNames() As _RecebePgtoCartao.RecebePgtoCartaoColumnNames
		' The first call creates the column-names object and stores it in clt. Every later call on
		' this instance returns that same object.
		If clt Is Nothing Then clt = New _RecebePgtoCartao.RecebePgtoCartaoColumnNames()
		Return clt
	End Function
	
#End Region

End Class
