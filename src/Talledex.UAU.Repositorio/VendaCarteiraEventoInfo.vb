Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._VendaCarteiraEvento

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraEventoInfo
	Inherits Info

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Requires a DataRetorno_vce DateTime even though its field is Nullable, so objects built here
	''' never hold an empty value for it. The values pass through the Overridable setters in
	''' declaration order.
	''' </summary>
	Public Sub New(ByVal Id_vce As Int32, ByVal TipoRegistro_vce As String, ByVal DataGeracao_vce As DateTime, ByVal UsuarioGeracao_vce As String, ByVal DataRetorno_vce As DateTime, ByVal UsuarioProcessamentoRetorno_vce As String, ByVal ArquivoRemessa_vce As String, ByVal ArquivoRetorno_vce As String, ByVal StatusProcessamento_vce As String, ByVal Idvc_vce As Int32)
		MyBase.New()
		Me.Id_vce = Id_vce
		Me.TipoRegistro_vce = TipoRegistro_vce
		Me.DataGeracao_vce = DataGeracao_vce
		Me.UsuarioGeracao_vce = UsuarioGeracao_vce
		Me.DataRetorno_vce = DataRetorno_vce
		Me.UsuarioProcessamentoRetorno_vce = UsuarioProcessamentoRetorno_vce
		Me.ArquivoRemessa_vce = ArquivoRemessa_vce
		Me.ArquivoRetorno_vce = ArquivoRetorno_vce
		Me.StatusProcessamento_vce = StatusProcessamento_vce
		Me.Idvc_vce = Idvc_vce
	End Sub

	Protected _Id_vce As Int32
	Protected _TipoRegistro_vce As String
	Protected _DataGeracao_vce As DateTime
	Protected _UsuarioGeracao_vce As String
	''' <summary>
	''' Empty until assigned. The setter accepts only a DateTime, so once set it cannot be cleared
	''' through the property.
	''' </summary>
	Protected _DataRetorno_vce As Nullable(Of DateTime)
	Protected _UsuarioProcessamentoRetorno_vce As String
	Protected _ArquivoRemessa_vce As String
	Protected _ArquivoRetorno_vce As String
	Protected _StatusProcessamento_vce As String
	Protected _Idvc_vce As Int32

	Public Overridable Property Id_vce() As Int32
		Get
			Id_vce = _Id_vce
		End Get
		Set(ByVal Value As Int32)
			_Id_vce = Value
		End Set
	End Property


	Public Overridable Property TipoRegistro_vce() As String
		Get
			TipoRegistro_vce = _TipoRegistro_vce
		End Get
		Set(ByVal Value As String)
			_TipoRegistro_vce = Value
		End Set
	End Property


	Public Overridable Property DataGeracao_vce() As DateTime
		Get
			DataGeracao_vce = _DataGeracao_vce
		End Get
		Set(ByVal Value As DateTime)
			_DataGeracao_vce = Value
		End Set
	End Property


	Public Overridable Property UsuarioGeracao_vce() As String
		Get
			UsuarioGeracao_vce = _UsuarioGeracao_vce
		End Get
		Set(ByVal Value As String)
			_UsuarioGeracao_vce = Value
		End Set
	End Property


	Public Overridable Property DataRetorno_vce() As DateTime
		Get
			' .Value throws InvalidOperationException when _DataRetorno_vce has no value, for
			' example right after New VendaCarteiraEventoInfo() with no setter call.
			DataRetorno_vce = _DataRetorno_vce.Value
		End Get
		Set(ByVal Value As DateTime)
			_DataRetorno_vce = Value
		End Set
	End Property


	Public Overridable Property UsuarioProcessamentoRetorno_vce() As String
		Get
			UsuarioProcessamentoRetorno_vce = _UsuarioProcessamentoRetorno_vce
		End Get
		Set(ByVal Value As String)
			_UsuarioProcessamentoRetorno_vce = Value
		End Set
	End Property


	Public Overridable Property ArquivoRemessa_vce() As String
		Get
			ArquivoRemessa_vce = _ArquivoRemessa_vce
		End Get
		Set(ByVal Value As String)
			_ArquivoRemessa_vce = Value
		End Set
	End Property


	Public Overridable Property ArquivoRetorno_vce() As String
		Get
			ArquivoRetorno_vce = _ArquivoRetorno_vce
		End Get
		Set(ByVal Value As String)
			_ArquivoRetorno_vce = Value
		End Set
	End Property


	Public Overridable Property StatusProcessamento_vce() As String
		Get
			StatusProcessamento_vce = _StatusProcessamento_vce
		End Get
		Set(ByVal Value As String)
			_StatusProcessamento_vce = Value
		End Set
	End Property


	Public Overridable Property Idvc_vce() As Int32
		Get
			Idvc_vce = _Idvc_vce
		End Get
		Set(ByVal Value As Int32)
			_Idvc_vce = Value
		End Set
	End Property

	Public Function ColumnNames() As VendaCarteiraEventoColumnNames
		' Per-object Static cache: the If runs the constructor only on the first call for this
		' instance.
		Static colunas As VendaCarteiraEventoColumnNames
		If colunas Is Nothing Then
			colunas = New VendaCarteiraEventoColumnNames()
		End If
		Return colunas
	End Function

End Class
