' Holds one RecebAuto record as typed properties. It is filled either one property at a time after
' the parameterless constructor, or all at once by the constructor that takes every value. Eight
' properties keep their value in a Nullable field, and their getters read .Value, so each of them
' must be assigned before it is read. The remaining properties return their type's default when
' never set. ColumnNames gives each instance one lazily created column-names object from the
' imported _RecebAuto namespace.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ClassInterfaceType
Imports _RecebAuto ' Nome tabela

''' <summary>
''' AutoDual makes the runtime expose a dual class interface, so COM clients can bind early through
''' the vtable or late through IDispatch. That interface follows the public member layout, so
''' adding, removing or reordering public members changes what early-bound COM callers see.
''' </summary>
<ClassInterface(AutoDual)> _
Public Class RecebAutoInfo
	Inherits Info

#Region "Construtores"
	' --Código implementado manualmente
	
	' --Construtores manuais
	
	Public Sub New()
		' Only the base part is built here, and every Nullable backing field stays empty. Reading
		' DataEmis_Rea, ValorPar_Rea or any other such property right after this constructor
		' therefore throws InvalidOperationException.
		MyBase.New
	End Sub
	
	''' <summary>
	''' Parameters follow the declaration order of the properties, so positional callers depend on
	''' that order. Each value goes through the Overridable property setter rather than straight
	''' into the field, so a subclass override of a setter also sees these values. All eight
	''' Nullable fields get a value here, so an object built this way never throws from a getter.
	''' </summary>
	Public Sub New(ByVal SeuNum_Rea As Int64, ByVal Banco_Rea As Int16, ByVal NumParcPrc_Rea As Int32, ByVal TipoPrc_Rea As String, ByVal NumParcGerPrc_Rea As Int32, ByVal Empresa_rea As Int16, ByVal ObraPrc_Rea As String, ByVal NumVendPrc_Rea As Int32, ByVal Agrupado_Rea As Byte, ByVal DataEmis_Rea As DateTime, ByVal ValorPar_Rea As Double, ByVal Status_Rea As Int32, ByVal ComRes_Rea As Byte, ByVal ValRes_Rea As Double, ByVal DataGera_REa As DateTime, ByVal NumArq_Rea As Int32, ByVal Antecipado_Rea As Byte, ByVal StatusCarteira_Rea As Byte, ByVal ValDesc_Rea As Double, ByVal ValRecebido_Rea As Double, ByVal ValDescontoCondicional_Rea As Double, ByVal DataLimiteDescCond_Rea As DateTime)
		' Me. is required on every line because each parameter has the same name as its property
		' and would otherwise shadow it.
		Me.SeuNum_Rea = SeuNum_Rea
		Me.Banco_Rea = Banco_Rea
		Me.NumParcPrc_Rea = NumParcPrc_Rea
		Me.TipoPrc_Rea = TipoPrc_Rea
		Me.NumParcGerPrc_Rea = NumParcGerPrc_Rea
		Me.Empresa_rea = Empresa_rea
		Me.ObraPrc_Rea = ObraPrc_Rea
		Me.NumVendPrc_Rea = NumVendPrc_Rea
		Me.Agrupado_Rea = Agrupado_Rea
		Me.DataEmis_Rea = DataEmis_Rea
		Me.ValorPar_Rea = ValorPar_Rea
		Me.Status_Rea = Status_Rea
		Me.ComRes_Rea = ComRes_Rea
		Me.ValRes_Rea = ValRes_Rea
		Me.DataGera_REa = DataGera_REa
		Me.NumArq_Rea = NumArq_Rea
		Me.Antecipado_Rea = Antecipado_Rea
		Me.StatusCarteira_Rea = StatusCarteira_Rea
		Me.ValDesc_Rea = ValDesc_Rea
		Me.ValRecebido_Rea = ValRecebido_Rea
		Me.ValDescontoCondicional_Rea = ValDescontoCondicional_Rea
		Me.DataLimiteDescCond_Rea = DataLimiteDescCond_Rea
		
	End Sub
	
#End Region

#Region "Propriedades"
	
	Public Overridable Property SeuNum_Rea() As Int64
		Get
			Return  _SeuNum_Rea
		End Get
		Set(ByVal Value As Int64)
			_SeuNum_Rea = Value
		End Set
	End Property
	Private _SeuNum_Rea As Int64 
	
	Public Overridable Property Banco_Rea() As Int16
		Get
			Return  _Banco_Rea
		End Get
		Set(ByVal Value As Int16)
			_Banco_Rea = Value
		End Set
	End Property
	Private _Banco_Rea As Int16 
	
	Public Overridable Property NumParcPrc_Rea() As Int32
		Get
			Return  _NumParcPrc_Rea
		End Get
		Set(ByVal Value As Int32)
			_NumParcPrc_Rea = Value
		End Set
	End Property
	Private _NumParcPrc_Rea As Int32 
	
	Public Overridable Property TipoPrc_Rea() As String
		Get
			Return  _TipoPrc_Rea
		End Get
		Set(ByVal Value As String)
			_TipoPrc_Rea = Value
		End Set
	End Property
	Private _TipoPrc_Rea As String 
	
	Public Overridable Property NumParcGerPrc_Rea() As Int32
		Get
			Return  _NumParcGerPrc_Rea
		End Get
		Set(ByVal Value As Int32)
			_NumParcGerPrc_Rea = Value
		End Set
	End Property
	Private _NumParcGerPrc_Rea As Int32 
	
	Public Overridable Property Empresa_rea() As Int16
		Get
			Return  _Empresa_rea
		End Get
		Set(ByVal Value As Int16)
			_Empresa_rea = Value
		End Set
	End Property
	Private _Empresa_rea As Int16 
	
	Public Overridable Property ObraPrc_Rea() As String
		Get
			Return  _ObraPrc_Rea
		End Get
		Set(ByVal Value As String)
			_ObraPrc_Rea = Value
		End Set
	End Property
	Private _ObraPrc_Rea As String 
	
	Public Overridable Property NumVendPrc_Rea() As Int32
		Get
			Return  _NumVendPrc_Rea
		End Get
		Set(ByVal Value As Int32)
			_NumVendPrc_Rea = Value
		End Set
	End Property
	Private _NumVendPrc_Rea As Int32 
	
	Public Overridable Property Agrupado_Rea() As Byte
		Get
			Return  _Agrupado_Rea
		End Get
		Set(ByVal Value As Byte)
			_Agrupado_Rea = Value
		End Set
	End Property
	Private _Agrupado_Rea As Byte 
	
	Public Overridable Property DataEmis_Rea() As DateTime
		Get
			' Calling .Value on an empty DateTime? throws, so this getter never returns
			' DateTime.MinValue for an unset date. Callers must assign it first, either directly
			' or through the full constructor.
			Return  _DataEmis_Rea.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataEmis_Rea = Value
		End Set
	End Property
	''' <summary>
	''' The field is Nullable, so it can tell "never assigned" apart from a real value, even though
	''' the public property only accepts and returns a plain DateTime.
	''' </summary>
	Private _DataEmis_Rea As DateTime? 
	
	Public Overridable Property ValorPar_Rea() As Double
		Get
			Return  _ValorPar_Rea.Value
		End Get
		Set(ByVal Value As Double)
			_ValorPar_Rea = Value
		End Set
	End Property
	Private _ValorPar_Rea As Double? 
	
	Public Overridable Property Status_Rea() As Int32
		Get
			Return  _Status_Rea.Value
		End Get
		Set(ByVal Value As Int32)
			_Status_Rea = Value
		End Set
	End Property
	Private _Status_Rea As Int32? 
	
	Public Overridable Property ComRes_Rea() As Byte
		Get
			Return  _ComRes_Rea
		End Get
		Set(ByVal Value As Byte)
			_ComRes_Rea = Value
		End Set
	End Property
	Private _ComRes_Rea As Byte 
	
	Public Overridable Property ValRes_Rea() As Double
		Get
			' This is a plain Double, unlike ValorPar_Rea. On an object from the parameterless
			' constructor this returns 0.0, while ValorPar_Rea throws.
			Return  _ValRes_Rea
		End Get
		Set(ByVal Value As Double)
			_ValRes_Rea = Value
		End Set
	End Property
	Private _ValRes_Rea As Double 
	
	Public Overridable Property DataGera_REa() As DateTime
		Get
			Return  _DataGera_REa.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataGera_REa = Value
		End Set
	End Property
	Private _DataGera_REa As DateTime? 
	
	Public Overridable Property NumArq_Rea() As Int32
		Get
			Return  _NumArq_Rea.Value
		End Get
		Set(ByVal Value As Int32)
			_NumArq_Rea = Value
		End Set
	End Property
	Private _NumArq_Rea As Int32? 
	
	Public Overridable Property Antecipado_Rea() As Byte
		Get
			Return  _Antecipado_Rea
		End Get
		Set(ByVal Value As Byte)
			_Antecipado_Rea = Value
		End Set
	End Property
	Private _Antecipado_Rea As Byte 
	
	Public Overridable Property StatusCarteira_Rea() As Byte
		Get
			Return  _StatusCarteira_Rea
		End Get
		Set(ByVal Value As Byte)
			_StatusCarteira_Rea = Value
		End Set
	End Property
	Private _StatusCarteira_Rea As Byte 
	
	Public Overridable Property ValDesc_Rea() As Double
		Get
			Return  _ValDesc_Rea.Value
		End Get
		Set(ByVal Value As Double)
			_ValDesc_Rea = Value
		End Set
	End Property
	Private _ValDesc_Rea As Double? 
	
	Public Overridable Property ValRecebido_Rea() As Double
		Get
			Return  _ValRecebido_Rea.Value
		End Get
		Set(ByVal Value As Double)
			_ValRecebido_Rea = Value
		End Set
	End Property
	Private _ValRecebido_Rea As Double? 
	
	Public Overridable Property ValDescontoCondicional_Rea() As Double
		Get
			' The discount amount is a plain Double, but its limit date DataLimiteDescCond_Rea is
			' Nullable. On an unfilled object this returns 0.0, while reading the date throws.
			Return  _ValDescontoCondicional_Rea
		End Get
		Set(ByVal Value As Double)
			_ValDescontoCondicional_Rea = Value
		End Set
	End Property
	Private _ValDescontoCondicional_Rea As Double 
	
	Public Overridable Property DataLimiteDescCond_Rea() As DateTime
		Get
			Return  _DataLimiteDescCond_Rea.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataLimiteDescCond_Rea = Value
		End Set
	End Property
	Private _DataLimiteDescCond_Rea As DateTime? 
	
#End Region
	
#Region "ColumnNames"
	
	Private cls As _RecebAuto.RecebAutoColumnNames
	Public Function ColumnNames() As _RecebAuto.RecebAutoColumnNames
		' The object is built on the first call and cached in cls, so later calls on the same
		' instance return that same object. Each RecebAutoInfo holds its own.
		If cls Is Nothing Then cls = New _RecebAuto.RecebAutoColumnNames()
		Return cls
	End Function
	
#End Region

End Class
