''' <summary>
''' Holds one row of twelve values for the data layer, made up of numbers, a month date, a code
''' string, amounts and a user string. Either the twelve-argument constructor fills every value
''' through the overridable properties, or a caller starts from the empty constructor and sets
''' properties one at a time. Three fields are Nullable while their properties are not, so those
''' getters depend on a value having been set first. The AutoDual attribute publishes the members as
''' a COM dual interface, and ColumnNames returns a per-instance cached column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class MovFuncVinculoInfo
	Inherits Talledex.UAU.DAL.Info

	Private _NumCapRH_MovFVinc As Integer
	Private _CodPes_MovFVinc As Integer
	''' <summary>
	''' A plain Date, so an unset value reads as the default 1/1/0001 00:00:00 rather than Nothing;
	''' DataCad_MovFVinc behaves the same way.
	''' </summary>
	Private _MesMov_MovFVinc As Date
	Private _CodCTrab_MovFVinc As String
	Private _NumMovFBase_MovFVinc As Integer
	Private _ValorMovBase_MovFVinc As Double
	''' <summary>
	''' These three fields accept Nothing, but their Integer, Double and Byte properties do not, and
	''' because the fields are Private no subclass can empty them either, so once set they keep a
	''' value.
	''' </summary>
	Private _NumMovFDesc_MovFVinc As Nullable(Of Integer)
	Private _ValorMovDesc_MovFVinc As Nullable(Of Double)
	Private _Anexos_MovFVinc As Nullable(Of Byte)
	Private _UsrCad_MovFVinc As String
	Private _DataCad_MovFVinc As Date
	Private _TipoCalculo_MovFVinc As Byte
	Private _colunas As _MovFuncVinculo.MovFuncVinculoColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Passing plain Integer, Double and Byte arguments leaves every Nullable field holding a
	''' value, so all getters work on an object built this way.
	''' </summary>
	Public Sub New(NumCapRH_MovFVinc As Integer, CodPes_MovFVinc As Integer, MesMov_MovFVinc As Date, CodCTrab_MovFVinc As String, NumMovFBase_MovFVinc As Integer, ValorMovBase_MovFVinc As Double, NumMovFDesc_MovFVinc As Integer, ValorMovDesc_MovFVinc As Double, Anexos_MovFVinc As Byte, UsrCad_MovFVinc As String, DataCad_MovFVinc As Date, TipoCalculo_MovFVinc As Byte)
		MyBase.New()
		Me.NumCapRH_MovFVinc = NumCapRH_MovFVinc
		Me.CodPes_MovFVinc = CodPes_MovFVinc
		Me.MesMov_MovFVinc = MesMov_MovFVinc
		Me.CodCTrab_MovFVinc = CodCTrab_MovFVinc
		Me.NumMovFBase_MovFVinc = NumMovFBase_MovFVinc
		Me.ValorMovBase_MovFVinc = ValorMovBase_MovFVinc
		Me.NumMovFDesc_MovFVinc = NumMovFDesc_MovFVinc
		Me.ValorMovDesc_MovFVinc = ValorMovDesc_MovFVinc
		Me.Anexos_MovFVinc = Anexos_MovFVinc
		Me.UsrCad_MovFVinc = UsrCad_MovFVinc
		Me.DataCad_MovFVinc = DataCad_MovFVinc
		Me.TipoCalculo_MovFVinc = TipoCalculo_MovFVinc
	End Sub

	Public Overridable Property NumCapRH_MovFVinc() As Integer
		Get
			Return _NumCapRH_MovFVinc
		End Get
		Set(value As Integer)
			_NumCapRH_MovFVinc = value
		End Set
	End Property

	Public Overridable Property CodPes_MovFVinc() As Integer
		Get
			Return _CodPes_MovFVinc
		End Get
		Set(value As Integer)
			_CodPes_MovFVinc = value
		End Set
	End Property

	Public Overridable Property MesMov_MovFVinc() As Date
		Get
			Return _MesMov_MovFVinc
		End Get
		Set(value As Date)
			_MesMov_MovFVinc = value
		End Set
	End Property

	Public Overridable Property CodCTrab_MovFVinc() As String
		Get
			Return _CodCTrab_MovFVinc
		End Get
		Set(value As String)
			_CodCTrab_MovFVinc = value
		End Set
	End Property

	Public Overridable Property NumMovFBase_MovFVinc() As Integer
		Get
			Return _NumMovFBase_MovFVinc
		End Get
		Set(value As Integer)
			_NumMovFBase_MovFVinc = value
		End Set
	End Property

	Public Overridable Property ValorMovBase_MovFVinc() As Double
		Get
			Return _ValorMovBase_MovFVinc
		End Get
		Set(value As Double)
			_ValorMovBase_MovFVinc = value
		End Set
	End Property

	''' <summary>
	''' Throws InvalidOperationException when read on an object made with the empty constructor
	''' before this setter runs; the next two properties follow the same rule.
	''' </summary>
	Public Overridable Property NumMovFDesc_MovFVinc() As Integer
		Get
			Return _NumMovFDesc_MovFVinc.Value
		End Get
		Set(value As Integer)
			_NumMovFDesc_MovFVinc = value
		End Set
	End Property

	Public Overridable Property ValorMovDesc_MovFVinc() As Double
		Get
			Return _ValorMovDesc_MovFVinc.Value
		End Get
		Set(value As Double)
			_ValorMovDesc_MovFVinc = value
		End Set
	End Property

	Public Overridable Property Anexos_MovFVinc() As Byte
		Get
			Return _Anexos_MovFVinc.Value
		End Get
		Set(value As Byte)
			_Anexos_MovFVinc = value
		End Set
	End Property

	Public Overridable Property UsrCad_MovFVinc() As String
		Get
			Return _UsrCad_MovFVinc
		End Get
		Set(value As String)
			_UsrCad_MovFVinc = value
		End Set
	End Property

	Public Overridable Property DataCad_MovFVinc() As Date
		Get
			Return _DataCad_MovFVinc
		End Get
		Set(value As Date)
			_DataCad_MovFVinc = value
		End Set
	End Property

	Public Overridable Property TipoCalculo_MovFVinc() As Byte
		Get
			Return _TipoCalculo_MovFVinc
		End Get
		Set(value As Byte)
			_TipoCalculo_MovFVinc = value
		End Set
	End Property

	''' <summary>
	''' Creates the column-name object on first call and reuses it afterwards; the cache belongs to
	''' this instance only.
	''' </summary>
	Public Function ColumnNames() As _MovFuncVinculo.MovFuncVinculoColumnNames
		If _colunas Is Nothing Then
			_colunas = New _MovFuncVinculo.MovFuncVinculoColumnNames
		End If
		Return _colunas
	End Function
 End Class
