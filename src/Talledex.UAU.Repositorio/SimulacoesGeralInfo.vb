''' <summary>
''' Holds one record's four values as typed properties over DAL.Info, exposed to COM through an
''' AutoDual class interface. The constructor with arguments assigns each value through its
''' property, and ColumnNames lazily creates and caches one helper object.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SimulacoesGeralInfo
	Inherits DAL.Info

#Region " Attributes "

	''' <summary>
	''' No field here is Nullable, so every getter returns a value even after the parameterless
	''' constructor: 0, Nothing or Date.MinValue.
	''' </summary>
	Protected _NumCotG_SmlG As Int32
	Protected _UsrCad_SmlG As String
	Protected _DataCad_SmlG As Date
	Protected _Num_SmlG As Int32

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so derived setter overrides run during
	''' construction.
	''' </summary>
	Public Sub New(ByVal NumCotG_SmlG As Int32, ByVal UsrCad_SmlG As String, ByVal DataCad_SmlG As Date, ByVal Num_SmlG As Int32)
		Me.NumCotG_SmlG = NumCotG_SmlG
		Me.UsrCad_SmlG = UsrCad_SmlG
		Me.DataCad_SmlG = DataCad_SmlG
		Me.Num_SmlG = Num_SmlG
	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _SimulacoesGeral.SimulacoesGeralColumnNames

	Public Function ColumnNames() As _SimulacoesGeral.SimulacoesGeralColumnNames
	' The helper is created on first use and returned again on later calls.
	If _ColumnNames Is Nothing Then 
		_ColumnNames = New _SimulacoesGeral.SimulacoesGeralColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	Public Overridable Property NumCotG_SmlG() As Int32
		Get
			Return Me._NumCotG_SmlG
		End Get
		Set(ByVal Value As Int32)
			Me._NumCotG_SmlG = Value
		End Set
	End Property

	Public Overridable Property UsrCad_SmlG() As String
		Get
			Return Me._UsrCad_SmlG
		End Get
		Set(ByVal Value As String)
			Me._UsrCad_SmlG = Value
		End Set
	End Property

	Public Overridable Property DataCad_SmlG() As Date
		Get
			Return Me._DataCad_SmlG
		End Get
		Set(ByVal Value As Date)
			Me._DataCad_SmlG = Value
		End Set
	End Property

	Public Overridable Property Num_SmlG() As Int32
		Get
			Return Me._Num_SmlG
		End Get
		Set(ByVal Value As Int32)
			Me._Num_SmlG = Value
		End Set
	End Property

#End Region


End Class
