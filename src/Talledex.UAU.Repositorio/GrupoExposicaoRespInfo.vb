' Holds four column values as read/write properties over Protected fields: two Int32 numbers, a
' user string and a DateTime. They are set one at a time or through the four-argument constructor,
' and the column-names object is created once per instance on demand.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrupoExposicaoRespInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' NumGExp_gExpResp and CodPes_gExpResp are adjacent Int32 parameters, so swapping them
	''' compiles without error. Both pass through the Overridable setters.
	''' </summary>
	Public Sub New(NumGExp_gExpResp as Int32, CodPes_gExpResp as Int32, UsrAlt_gExpResp as String, DataAlt_gExpResp as DateTime)
		MyBase.New()
		Me.NumGExp_gExpResp = NumGExp_gExpResp
		Me.CodPes_gExpResp = CodPes_gExpResp
		Me.UsrAlt_gExpResp = UsrAlt_gExpResp
		Me.DataAlt_gExpResp = DataAlt_gExpResp
	End Sub
	#End Region

#Region "Propiedades"
	Protected _NumGExp_gExpResp as Int32
	Public Overridable Property NumGExp_gExpResp() As Int32
		Get
			Return _NumGExp_gExpResp
		End Get
		Set(Byval Value As Int32)
			_NumGExp_gExpResp = Value
		End Set
	End Property

	Protected _CodPes_gExpResp as Int32
	Public Overridable Property CodPes_gExpResp() As Int32
		Get
			Return _CodPes_gExpResp
		End Get
		Set(Byval Value As Int32)
			_CodPes_gExpResp = Value
		End Set
	End Property

	Protected _UsrAlt_gExpResp as String
	Public Overridable Property UsrAlt_gExpResp() As String
		Get
			Return _UsrAlt_gExpResp
		End Get
		Set(Byval Value As String)
			_UsrAlt_gExpResp = Value
		End Set
	End Property

	Protected _DataAlt_gExpResp as DateTime
	Public Overridable Property DataAlt_gExpResp() As DateTime
		Get
			Return _DataAlt_gExpResp
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_gExpResp = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrupoExposicaoResp.GrupoExposicaoRespColumnNames
	''' <summary>
	''' The first call creates and caches the object, and later calls return the same instance.
	''' </summary>
	Public Function ColumnNames As _GrupoExposicaoResp.GrupoExposicaoRespColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrupoExposicaoResp.GrupoExposicaoRespColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
