' Holds seven column values as read/write properties over private fields: three strings, an Int16,
' an Int32, a user string and a DateTime. Instances are filled either property by property after
' the empty constructor or in one call to the seven-argument constructor, whose parameter order
' matches the property declarations. The column-names object is built on first use and reused.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrpUsrCampoPermPrdSrvInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' CodGrupo_gucp, Campo_gucp and Tabela_gucp are adjacent String parameters, so passing them in
	''' the wrong order compiles without complaint. All values go through the Overridable setters.
	''' </summary>
	Public Sub New(CodGrupo_gucp as String, Campo_gucp as String, Tabela_gucp as String, Empresa_gucp as Int16, Prod_gucp as Int32, UsrCad_gucp as String, DataCad_gucp as DateTime)
		MyBase.New()
		Me.CodGrupo_gucp = CodGrupo_gucp
		Me.Campo_gucp = Campo_gucp
		Me.Tabela_gucp = Tabela_gucp
		Me.Empresa_gucp = Empresa_gucp
		Me.Prod_gucp = Prod_gucp
		Me.UsrCad_gucp = UsrCad_gucp
		Me.DataCad_gucp = DataCad_gucp
	End Sub
	#End Region

#Region "Propiedades"
	Private _CodGrupo_gucp as String
	Public Overridable Property CodGrupo_gucp() As String
		Get
			Return _CodGrupo_gucp
		End Get
		Set(Byval Value As String)
			_CodGrupo_gucp = Value
		End Set
	End Property

	Private _Campo_gucp as String
	Public Overridable Property Campo_gucp() As String
		Get
			Return _Campo_gucp
		End Get
		Set(Byval Value As String)
			_Campo_gucp = Value
		End Set
	End Property

	Private _Tabela_gucp as String
	Public Overridable Property Tabela_gucp() As String
		Get
			Return _Tabela_gucp
		End Get
		Set(Byval Value As String)
			_Tabela_gucp = Value
		End Set
	End Property

	''' <summary>
	''' Int16 limits this value to -32768 through 32767, a narrower range than the Int32 used for
	''' Prod_gucp.
	''' </summary>
	Private _Empresa_gucp as Int16
	Public Overridable Property Empresa_gucp() As Int16
		Get
			Return _Empresa_gucp
		End Get
		Set(Byval Value As Int16)
			_Empresa_gucp = Value
		End Set
	End Property

	Private _Prod_gucp as Int32
	Public Overridable Property Prod_gucp() As Int32
		Get
			Return _Prod_gucp
		End Get
		Set(Byval Value As Int32)
			_Prod_gucp = Value
		End Set
	End Property

	Private _UsrCad_gucp as String
	Public Overridable Property UsrCad_gucp() As String
		Get
			Return _UsrCad_gucp
		End Get
		Set(Byval Value As String)
			_UsrCad_gucp = Value
		End Set
	End Property

	''' <summary>
	''' When unset, this reads as DateTime.MinValue rather than failing.
	''' </summary>
	Private _DataCad_gucp as DateTime
	Public Overridable Property DataCad_gucp() As DateTime
		Get
			Return _DataCad_gucp
		End Get
		Set(Byval Value As DateTime)
			_DataCad_gucp = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrpUsrCampoPermPrdSrv.GrpUsrCampoPermPrdSrvColumnNames
	Public Function ColumnNames As _GrpUsrCampoPermPrdSrv.GrpUsrCampoPermPrdSrvColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrpUsrCampoPermPrdSrv.GrpUsrCampoPermPrdSrvColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
