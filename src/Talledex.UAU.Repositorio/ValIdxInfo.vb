Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ValIdx

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ValIdxInfo
	Inherits Info





#Region "Propriedades"
	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties rather than the fields, so a derived class's
	''' setter override runs here, before that derived constructor's own body.
	''' </summary>
	Public Sub New(ByVal Idx_vi As String, ByVal Data_vi As DateTime, ByVal Valor_vi As Double, ByVal DataFim_vi As DateTime, ByVal Anexos_vi As Byte, ByVal DataCad_vi As DateTime, ByVal UsrCad_vi As String, ByVal TipoCadastro_vi As Int16)
		MyBase.New()
		Me.Idx_vi = Idx_vi
		Me.Data_vi = Data_vi
		Me.Valor_vi = Valor_vi
		Me.DataFim_vi = DataFim_vi
		Me.Anexos_vi = Anexos_vi
		Me.DataCad_vi = DataCad_vi
		Me.UsrCad_vi = UsrCad_vi
		Me.TipoCadastro_vi = TipoCadastro_vi
	End Sub

	'Private Variables
	Private _Idx_vi As String
	Private _Data_vi As DateTime
	Private _Valor_vi As Double
	Private _DataFim_vi As DateTime
	''' <summary>
	''' Stays empty after the parameterless constructor. The Anexos_vi getter reads .Value, which
	''' throws InvalidOperationException until a Byte is set, and the Byte setter can never put it
	''' back to empty.
	''' </summary>
	Private _Anexos_vi As Nullable(Of Byte)
	Private _DataCad_vi As DateTime
	Private _UsrCad_vi As String
	Private _TipoCadastro_vi As Int16

	Public Overridable Property Idx_vi() As String
		Get
			Return _Idx_vi
		End Get
		Set(ByVal Value As String)
			_Idx_vi = Value
		End Set
	End Property


	Public Overridable Property Data_vi() As DateTime
		Get
			Return _Data_vi
		End Get
		Set(ByVal Value As DateTime)
			_Data_vi = Value
		End Set
	End Property


	Public Overridable Property Valor_vi() As Double
		Get
			Return _Valor_vi
		End Get
		Set(ByVal Value As Double)
			_Valor_vi = Value
		End Set
	End Property


	Public Overridable Property DataFim_vi() As DateTime
		Get
			Return _DataFim_vi
		End Get
		Set(ByVal Value As DateTime)
			_DataFim_vi = Value
		End Set
	End Property


	Public Overridable Property Anexos_vi() As Byte
		Get
			Return _Anexos_vi.Value
		End Get
		Set(ByVal Value As Byte)
			_Anexos_vi = Value
		End Set
	End Property


	Public Overridable Property DataCad_vi() As DateTime
		Get
			Return _DataCad_vi
		End Get
		Set(ByVal Value As DateTime)
			_DataCad_vi = Value
		End Set
	End Property


	Public Overridable Property UsrCad_vi() As String
		Get
			Return _UsrCad_vi
		End Get
		Set(ByVal Value As String)
			_UsrCad_vi = Value
		End Set
	End Property


	Public Overridable Property TipoCadastro_vi() As Int16
		Get
			Return _TipoCadastro_vi
		End Get
		Set(ByVal Value As Int16)
			_TipoCadastro_vi = Value
		End Set
	End Property

#End Region

	Public Function ColumnNames() As ValIdxColumnNames
		' A Static local in an instance method lives per object, so the first call creates the
		' column-name object and each later call on the same instance returns that same one.
		Static colunas As ValIdxColumnNames
		If colunas Is Nothing Then
			colunas = New ValIdxColumnNames()
		End If
		Return colunas
	End Function

End Class
