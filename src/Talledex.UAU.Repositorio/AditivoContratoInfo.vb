' Holds the values of one AditivoContrato record through Overridable properties over protected
' fields. The full constructor fills every field through those properties, and ColumnNames returns
' one lazily created AditivoContratoColumnNames object. _DataAlt_Aditivo, _DataAprovou_Aditivo,
' _Anexos_Aditivo and _ValorContrato_Aditivo are Nullable in storage but exposed as non-nullable
' properties. So they can be empty after the empty constructor, but they cannot be read through
' their properties until they are set.
Imports Talledex.UAU.DAL
Imports System

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AditivoContratoInfo : Inherits Info

	Protected _Empresa_Aditivo As Int16
	Protected _Contrato_Aditivo As Int32
	Protected _Num_Aditivo As Int32
	Protected _Obs_Aditivo As String
	''' <summary>
	''' A plain Byte, so an instance from the empty constructor reports status 0 rather than no
	''' status.
	''' </summary>
	Protected _Status_Aditivo As Byte
	Protected _UsrAlt_Aditivo As String
	''' <summary>
	''' Nullable field behind a plain DateTime property. The getter throws InvalidOperationException
	''' while it is empty, and any set through the property gives it a value.
	''' </summary>
	Protected _DataAlt_Aditivo As System.Nullable (Of DateTime)
	Protected _UsrAprovou_Aditivo As String
	Protected _DataAprovou_Aditivo As System.Nullable (Of DateTime)
	Protected _Anexos_Aditivo As System.Nullable (Of Byte)
	Protected _ValorContrato_Aditivo As System.Nullable (Of Double)
	Protected _DataCad_Aditivo As DateTime

	''' <summary>
	''' Leaves numbers at 0, strings at Nothing, _DataCad_Aditivo at DateTime.MinValue and the four
	''' Nullable fields empty.
	''' </summary>
	Public Sub New()
	End Sub



	''' <summary>
	''' All arguments are non-nullable, so an instance built here has every Nullable field holding a
	''' value.
	''' </summary>
	Public Sub New(
		ByVal Empresa_Aditivo As Int16,
		ByVal Contrato_Aditivo As Int32,
		ByVal Num_Aditivo As Int32,
		ByVal Obs_Aditivo As String,
		ByVal Status_Aditivo As Byte,
		ByVal UsrAlt_Aditivo As String,
		ByVal DataAlt_Aditivo As DateTime,
		ByVal UsrAprovou_Aditivo As String,
		ByVal DataAprovou_Aditivo As DateTime,
		ByVal Anexos_Aditivo As Byte,
		ByVal ValorContrato_Aditivo As Double,
		ByVal DataCad_Aditivo As DateTime
	)
		Me.Empresa_Aditivo = Empresa_Aditivo
		Me.Contrato_Aditivo = Contrato_Aditivo
		Me.Num_Aditivo = Num_Aditivo
		Me.Obs_Aditivo = Obs_Aditivo
		Me.Status_Aditivo = Status_Aditivo
		Me.UsrAlt_Aditivo = UsrAlt_Aditivo
		' The DateTime passed in is stored as a real value even when it is DateTime.MinValue; only
		' the empty constructor leaves this field empty.
		Me.DataAlt_Aditivo = DataAlt_Aditivo
		Me.UsrAprovou_Aditivo = UsrAprovou_Aditivo
		Me.DataAprovou_Aditivo = DataAprovou_Aditivo
		Me.Anexos_Aditivo = Anexos_Aditivo
		Me.ValorContrato_Aditivo = ValorContrato_Aditivo
		Me.DataCad_Aditivo = DataCad_Aditivo
	End Sub

	Public Overridable Property Empresa_Aditivo() As Int16
		Get
			Return _Empresa_Aditivo
		End Get
		Set(ByVal value As Int16)
			_Empresa_Aditivo = value
		End Set
	End Property
	Public Overridable Property Contrato_Aditivo() As Int32
		Get
			Return _Contrato_Aditivo
		End Get
		Set(ByVal value As Int32)
			_Contrato_Aditivo = value
		End Set
	End Property
	Public Overridable Property Num_Aditivo() As Int32
		Get
			Return _Num_Aditivo
		End Get
		Set(ByVal value As Int32)
			_Num_Aditivo = value
		End Set
	End Property
	Public Overridable Property Obs_Aditivo() As String
		Get
			Return _Obs_Aditivo
		End Get
		Set(ByVal value As String)
			_Obs_Aditivo = value
		End Set
	End Property
	Public Overridable Property Status_Aditivo() As Byte
		Get
			Return _Status_Aditivo
		End Get
		Set(ByVal value As Byte)
			_Status_Aditivo = value
		End Set
	End Property
	Public Overridable Property UsrAlt_Aditivo() As String
		Get
			Return _UsrAlt_Aditivo
		End Get
		Set(ByVal value As String)
			_UsrAlt_Aditivo = value
		End Set
	End Property
	Public Overridable Property DataAlt_Aditivo() As DateTime
		Get
			Return _DataAlt_Aditivo
		End Get
		Set(ByVal value As DateTime)
			_DataAlt_Aditivo = value
		End Set
	End Property
	Public Overridable Property UsrAprovou_Aditivo() As String
		Get
			Return _UsrAprovou_Aditivo
		End Get
		Set(ByVal value As String)
			_UsrAprovou_Aditivo = value
		End Set
	End Property
	''' <summary>
	''' After DataAprovou_Aditivo is set, reading returns that date. On a fresh New() instance with
	''' no set, reading throws instead of returning DateTime.MinValue.
	''' </summary>
	Public Overridable Property DataAprovou_Aditivo() As DateTime
		Get
			Return _DataAprovou_Aditivo
		End Get
		Set(ByVal value As DateTime)
			_DataAprovou_Aditivo = value
		End Set
	End Property
	Public Overridable Property Anexos_Aditivo() As Byte
		Get
			Return _Anexos_Aditivo
		End Get
		Set(ByVal value As Byte)
			_Anexos_Aditivo = value
		End Set
	End Property
	''' <summary>
	''' The Double getter hides the difference between an empty _ValorContrato_Aditivo and a stored
	''' 0: the empty case throws, and 0 reads as 0.
	''' </summary>
	Public Overridable Property ValorContrato_Aditivo() As Double
		Get
			Return _ValorContrato_Aditivo
		End Get
		Set(ByVal value As Double)
			_ValorContrato_Aditivo = value
		End Set
	End Property
	Public Overridable Property DataCad_Aditivo() As DateTime
		Get
			Return _DataCad_Aditivo
		End Get
		Set(ByVal value As DateTime)
			_DataCad_Aditivo = value
		End Set
	End Property


	Dim _colNames As _AditivoContrato.AditivoContratoColumnNames
	Public Function ColumnNames() As _AditivoContrato.AditivoContratoColumnNames
		' Created once on first call; later calls on the same instance return that same object.
		If _colNames Is Nothing Then _colNames = new _AditivoContrato.AditivoContratoColumnNames()
		Return _colNames
	End Function

End Class
