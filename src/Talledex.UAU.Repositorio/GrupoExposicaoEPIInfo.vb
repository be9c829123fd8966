' Holds six column values as read/write properties: three numeric fields, two strings and a
' DateTime. They are filled by the setters or by the six-argument constructor. The backing fields
' are Protected, letting subclasses set them without passing through the Overridable setters, and
' the column-names object is created lazily and cached.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoEPIInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' Every value is routed through the Overridable setters, so a subclass override runs during
	''' construction. None of the fields here is Nullable, so an empty instance reads as 0, Nothing
	''' or DateTime.MinValue instead of throwing.
	''' </summary>
	Public Sub New(NumGExp_gExpEpi as Int32, CodAgenteNoc_gExpEpi as String, TipoAgenteNoc_gExpEpi as Int16, NumEpi_gExpEpi as Int32, UsrAlt_gExpEpi as String, DataAlt_gExpEpi as DateTime)
		MyBase.New()
		Me.NumGExp_gExpEpi = NumGExp_gExpEpi
		Me.CodAgenteNoc_gExpEpi = CodAgenteNoc_gExpEpi
		Me.TipoAgenteNoc_gExpEpi = TipoAgenteNoc_gExpEpi
		Me.NumEpi_gExpEpi = NumEpi_gExpEpi
		Me.UsrAlt_gExpEpi = UsrAlt_gExpEpi
		Me.DataAlt_gExpEpi = DataAlt_gExpEpi
	End Sub
	#End Region

#Region "Propiedades"
	Protected _NumGExp_gExpEpi as Int32
	Public Overridable Property NumGExp_gExpEpi() As Int32
		Get
			Return _NumGExp_gExpEpi
		End Get
		Set(Byval Value As Int32)
			_NumGExp_gExpEpi = Value
		End Set
	End Property

	Protected _CodAgenteNoc_gExpEpi as String
	Public Overridable Property CodAgenteNoc_gExpEpi() As String
		Get
			Return _CodAgenteNoc_gExpEpi
		End Get
		Set(Byval Value As String)
			_CodAgenteNoc_gExpEpi = Value
		End Set
	End Property

	Protected _TipoAgenteNoc_gExpEpi as Int16
	''' <summary>
	''' Declared Short while its field is Int16; both name the same 16-bit type.
	''' </summary>
	Public Overridable Property TipoAgenteNoc_gExpEpi() As Short
		Get
			Return _TipoAgenteNoc_gExpEpi
		End Get
		Set(Byval Value As Short)
			_TipoAgenteNoc_gExpEpi = Value
		End Set
	End Property

	Protected _NumEpi_gExpEpi as Int32
	Public Overridable Property NumEpi_gExpEpi() As Int32
		Get
			Return _NumEpi_gExpEpi
		End Get
		Set(Byval Value As Int32)
			_NumEpi_gExpEpi = Value
		End Set
	End Property

	Protected _UsrAlt_gExpEpi as String
	Public Overridable Property UsrAlt_gExpEpi() As String
		Get
			Return _UsrAlt_gExpEpi
		End Get
		Set(Byval Value As String)
			_UsrAlt_gExpEpi = Value
		End Set
	End Property

	Protected _DataAlt_gExpEpi as DateTime
	Public Overridable Property DataAlt_gExpEpi() As DateTime
		Get
			Return _DataAlt_gExpEpi
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_gExpEpi = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrupoExposicaoEPI.GrupoExposicaoEPIColumnNames
	Public Function ColumnNames As _GrupoExposicaoEPI.GrupoExposicaoEPIColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrupoExposicaoEPI.GrupoExposicaoEPIColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
