''' <summary>
''' Holds a string code, a description, a date, a user string and one Nullable Byte for the data
''' layer. Values are set either by the five-argument constructor through the overridable properties
''' or by setters after the empty constructor. The class is exposed to COM via AutoDual, and
''' ColumnNames caches its column-name object per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class NaturezaJurInfo
	Inherits Talledex.UAU.DAL.Info

	Private _Codigo_njr As String
	Private _Descricao_njr As String
	Private _DataCad_njr As Date
	Private _UsrCad_njr As String
	Private _Anexos_njr As Nullable(Of Byte)
	Private _colunas As _NaturezaJur.NaturezaJurColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	Public Sub New(Codigo_njr As String, Descricao_njr As String, DataCad_njr As Date, UsrCad_njr As String, Anexos_njr As Byte)
		MyBase.New()
		Me.Codigo_njr = Codigo_njr
		Me.Descricao_njr = Descricao_njr
		Me.DataCad_njr = DataCad_njr
		Me.UsrCad_njr = UsrCad_njr
		Me.Anexos_njr = Anexos_njr
	End Sub

	Public Overridable Property Codigo_njr() As String
		Get
			Return _Codigo_njr
		End Get
		Set(value As String)
			_Codigo_njr = value
		End Set
	End Property

	Public Overridable Property Descricao_njr() As String
		Get
			Return _Descricao_njr
		End Get
		Set(value As String)
			_Descricao_njr = value
		End Set
	End Property

	Public Overridable Property DataCad_njr() As Date
		Get
			Return _DataCad_njr
		End Get
		Set(value As Date)
			_DataCad_njr = value
		End Set
	End Property

	Public Overridable Property UsrCad_njr() As String
		Get
			Return _UsrCad_njr
		End Get
		Set(value As String)
			_UsrCad_njr = value
		End Set
	End Property

	''' <summary>
	''' The getter reads .Value, so it throws InvalidOperationException on an object from the empty
	''' constructor until this setter has run; the constructor with arguments always leaves a value
	''' here.
	''' </summary>
	Public Overridable Property Anexos_njr() As Byte
		Get
			Return _Anexos_njr.Value
		End Get
		Set(value As Byte)
			_Anexos_njr = value
		End Set
	End Property

	Public Function ColumnNames() As _NaturezaJur.NaturezaJurColumnNames
		If _colunas Is Nothing Then
			_colunas = New _NaturezaJur.NaturezaJurColumnNames
		End If
		Return _colunas
	End Function
 End Class
