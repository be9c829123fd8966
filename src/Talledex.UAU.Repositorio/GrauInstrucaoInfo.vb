' Holds four column values as read/write properties: a code, a description, a user string and a
' DateTime. They are settable one by one or through the four-argument constructor, and a
' per-instance column-names object is built on demand.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrauInstrucaoInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(Codigo_grau as String, Descricao_grau as String, UsrAlt_grau as String, DataAlt_grau as DateTime)
		MyBase.New()
		Me.Codigo_grau = Codigo_grau
		Me.Descricao_grau = Descricao_grau
		Me.UsrAlt_grau = UsrAlt_grau
		Me.DataAlt_grau = DataAlt_grau
	End Sub
	#End Region

#Region "Propiedades"
	Private _Codigo_grau as String
	Public Overridable Property Codigo_grau() As String
		Get
			Return _Codigo_grau
		End Get
		Set(Byval Value As String)
			_Codigo_grau = Value
		End Set
	End Property

	Private _Descricao_grau as String
	Public Overridable Property Descricao_grau() As String
		Get
			Return _Descricao_grau
		End Get
		Set(Byval Value As String)
			_Descricao_grau = Value
		End Set
	End Property

	Private _UsrAlt_grau as String
	Public Overridable Property UsrAlt_grau() As String
		Get
			Return _UsrAlt_grau
		End Get
		Set(Byval Value As String)
			_UsrAlt_grau = Value
		End Set
	End Property

	''' <summary>
	''' This is a non-nullable DateTime, so when left unset it reads as DateTime.MinValue rather
	''' than signalling absence. Code that must detect an unset date has to compare with that value.
	''' </summary>
	Private _DataAlt_grau as DateTime
	Public Overridable Property DataAlt_grau() As DateTime
		Get
			Return _DataAlt_grau
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_grau = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrauInstrucao.GrauInstrucaoColumnNames
	''' <summary>
	''' Cached after the first call, so repeated calls return the same object.
	''' </summary>
	Public Function ColumnNames As _GrauInstrucao.GrauInstrucaoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrauInstrucao.GrauInstrucaoColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
