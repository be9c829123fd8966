' Holds a numeric key of type Byte plus a description, a user string and a DateTime, exposed as
' read/write properties over private fields. They are filled either through the setters or through
' the four-argument constructor. Its column-names object is created once per instance, when first
' asked for.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrauParentescoInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	''' <summary>
	''' Arguments go through the Overridable properties, so any subclass override runs during
	''' construction.
	''' </summary>
	Public Sub New(Num_Gpar as Byte, Descricao_Gpar as String, UsrAlt_Gpar as String, DataAlt_Gpar as DateTime)
		MyBase.New()
		Me.Num_Gpar = Num_Gpar
		Me.Descricao_Gpar = Descricao_Gpar
		Me.UsrAlt_Gpar = UsrAlt_Gpar
		Me.DataAlt_Gpar = DataAlt_Gpar
	End Sub
	#End Region

#Region "Propiedades"
	''' <summary>
	''' Byte bounds this number to 0 through 255, so a key above 255 cannot be represented here.
	''' </summary>
	Private _Num_Gpar as Byte
	Public Overridable Property Num_Gpar() As Byte
		Get
			Return _Num_Gpar
		End Get
		Set(Byval Value As Byte)
			_Num_Gpar = Value
		End Set
	End Property

	Private _Descricao_Gpar as String
	Public Overridable Property Descricao_Gpar() As String
		Get
			Return _Descricao_Gpar
		End Get
		Set(Byval Value As String)
			_Descricao_Gpar = Value
		End Set
	End Property

	Private _UsrAlt_Gpar as String
	Public Overridable Property UsrAlt_Gpar() As String
		Get
			Return _UsrAlt_Gpar
		End Get
		Set(Byval Value As String)
			_UsrAlt_Gpar = Value
		End Set
	End Property

	Private _DataAlt_Gpar as DateTime
	Public Overridable Property DataAlt_Gpar() As DateTime
		Get
			Return _DataAlt_Gpar
		End Get
		Set(Byval Value As DateTime)
			_DataAlt_Gpar = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrauParentesco.GrauParentescoColumnNames
	Public Function ColumnNames As _GrauParentesco.GrauParentescoColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrauParentesco.GrauParentescoColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
