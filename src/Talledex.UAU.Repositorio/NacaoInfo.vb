''' <summary>
''' Holds one row of ten values for the data layer: mostly strings, plus a date, a Boolean and a
''' Byte. Values arrive through the ten-argument constructor, which sends each through its
''' overridable property, or through setters after the empty constructor. Anexos_Nacao is the only
''' Nullable field, so its getter needs a prior assignment while all the others return defaults when
''' unset. Members are published to COM through an AutoDual class interface, and ColumnNames lazily
''' builds and caches a column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NacaoInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Codigo_Nacao As String
	Private _Descr_Nacao As String
	Private _UsrCad_Nacao As String
	''' <summary>
	''' Unset, this reads as the Date default 1/1/0001 rather than Nothing.
	''' </summary>
	Private _DataCad_Nacao As Date
	''' <summary>
	''' Nullable in storage but Byte in the property; with Private access nothing outside this class
	''' can return it to Nothing once set, and reading it while unset throws
	''' InvalidOperationException.
	''' </summary>
	Private _Anexos_Nacao As Nullable(Of Byte)
	Private _CodNacaoRAIS_Nacao As String
	Private _Nacionalidade_Nacao As String
	Private _CodBancoCentral_Nacao As String
	''' <summary>
	''' Defaults to False until assigned, so an object built with the empty constructor reads as
	''' False here.
	''' </summary>
	Private _AtInat_Nacao As Boolean
	Private _ESocial_Nacao As String
	Private _colunas As _Nacao.NacaoColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Anexos_Nacao is passed as a plain Byte, so every object built here has a readable value for
	''' it.
	''' </summary>
	Public Sub New(Codigo_Nacao As String, Descr_Nacao As String, UsrCad_Nacao As String, DataCad_Nacao As Date, Anexos_Nacao As Byte, CodNacaoRAIS_Nacao As String, Nacionalidade_Nacao As String, CodBancoCentral_Nacao As String, AtInat_Nacao As Boolean, ESocial_Nacao As String)
		MyBase.New()
		Me.Codigo_Nacao = Codigo_Nacao
		Me.Descr_Nacao = Descr_Nacao
		Me.UsrCad_Nacao = UsrCad_Nacao
		Me.DataCad_Nacao = DataCad_Nacao
		Me.Anexos_Nacao = Anexos_Nacao
		Me.CodNacaoRAIS_Nacao = CodNacaoRAIS_Nacao
		Me.Nacionalidade_Nacao = Nacionalidade_Nacao
		Me.CodBancoCentral_Nacao = CodBancoCentral_Nacao
		Me.AtInat_Nacao = AtInat_Nacao
		Me.ESocial_Nacao = ESocial_Nacao
	End Sub

	Public Overridable Property Codigo_Nacao() As String
		Get
			Return _Codigo_Nacao
		End Get
		Set(value As String)
			_Codigo_Nacao = value
		End Set
	End Property

	Public Overridable Property Descr_Nacao() As String
		Get
			Return _Descr_Nacao
		End Get
		Set(value As String)
			_Descr_Nacao = value
		End Set
	End Property

	Public Overridable Property UsrCad_Nacao() As String
		Get
			Return _UsrCad_Nacao
		End Get
		Set(value As String)
			_UsrCad_Nacao = value
		End Set
	End Property

	Public Overridable Property DataCad_Nacao() As Date
		Get
			Return _DataCad_Nacao
		End Get
		Set(value As Date)
			_DataCad_Nacao = value
		End Set
	End Property

	Public Overridable Property Anexos_Nacao() As Byte
		Get
			Return _Anexos_Nacao.Value
		End Get
		Set(value As Byte)
			_Anexos_Nacao = value
		End Set
	End Property

	Public Overridable Property CodNacaoRAIS_Nacao() As String
		Get
			Return _CodNacaoRAIS_Nacao
		End Get
		Set(value As String)
			_CodNacaoRAIS_Nacao = value
		End Set
	End Property

	Public Overridable Property Nacionalidade_Nacao() As String
		Get
			Return _Nacionalidade_Nacao
		End Get
		Set(value As String)
			_Nacionalidade_Nacao = value
		End Set
	End Property

	Public Overridable Property CodBancoCentral_Nacao() As String
		Get
			Return _CodBancoCentral_Nacao
		End Get
		Set(value As String)
			_CodBancoCentral_Nacao = value
		End Set
	End Property

	Public Overridable Property AtInat_Nacao() As Boolean
		Get
			Return _AtInat_Nacao
		End Get
		Set(value As Boolean)
			_AtInat_Nacao = value
		End Set
	End Property

	Public Overridable Property ESocial_Nacao() As String
		Get
			Return _ESocial_Nacao
		End Get
		Set(value As String)
			_ESocial_Nacao = value
		End Set
	End Property

	Public Function ColumnNames() As _Nacao.NacaoColumnNames
		If _colunas Is Nothing Then
			_colunas = New _Nacao.NacaoColumnNames
		End If
		Return _colunas
	End Function
 End Class
