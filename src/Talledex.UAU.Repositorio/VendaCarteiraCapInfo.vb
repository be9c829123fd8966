Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._VendaCarteiraCap

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraCapInfo
	Inherits Info

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(ByVal Id_vcc As Int32, ByVal Idvc_vcc As Int32, ByVal Cap_vcc As String, ByVal UsrCad_vcc As String, ByVal DataCad_vcc As DateTime)
		MyBase.New()
		Me.Id_vcc = Id_vcc
		Me.Idvc_vcc = Idvc_vcc
		Me.Cap_vcc = Cap_vcc
		Me.UsrCad_vcc = UsrCad_vcc
		Me.DataCad_vcc = DataCad_vcc
	End Sub

	''' <summary>
	''' These are Protected, so derived classes can write them directly and bypass any override of
	''' the Overridable setters.
	''' </summary>
	Protected _Id_vcc As Int32
	Protected _Idvc_vcc As Int32
	Protected _Cap_vcc As String
	Protected _UsrCad_vcc As String
	Protected _DataCad_vcc As DateTime

	Public Overridable Property Id_vcc() As Int32
		Get
			Id_vcc = _Id_vcc
		End Get
		Set(ByVal Value As Int32)
			_Id_vcc = Value
		End Set
	End Property


	Public Overridable Property Idvc_vcc() As Int32
		Get
			Idvc_vcc = _Idvc_vcc
		End Get
		Set(ByVal Value As Int32)
			_Idvc_vcc = Value
		End Set
	End Property


	Public Overridable Property Cap_vcc() As String
		Get
			Cap_vcc = _Cap_vcc
		End Get
		Set(ByVal Value As String)
			_Cap_vcc = Value
		End Set
	End Property


	Public Overridable Property UsrCad_vcc() As String
		Get
			UsrCad_vcc = _UsrCad_vcc
		End Get
		Set(ByVal Value As String)
			_UsrCad_vcc = Value
		End Set
	End Property


	Public Overridable Property DataCad_vcc() As DateTime
		Get
			DataCad_vcc = _DataCad_vcc
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_vcc = Value
		End Set
	End Property

	Public Function ColumnNames() As VendaCarteiraCapColumnNames
		' Created on the first call for this instance and returned unchanged afterwards.
		Static colunas As VendaCarteiraCapColumnNames
		If colunas Is Nothing Then
			colunas = New VendaCarteiraCapColumnNames()
		End If
		Return colunas
	End Function

End Class
