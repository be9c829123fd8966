' Holds five values as read/write properties: two strings, a Byte, a user string and a creation
' date. They are filled by the setters or by the five-argument constructor, and the column-names
' object is created lazily.
Imports Talledex.UAU.DAL

#Region "Info"
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class GrpProgInfo
	Inherits Info

#Region "Constructores"
	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(Grp_gp as String, Prog_gp as String, Atrib_gp as Byte, UsrCad_gp as String, DataCad_gp as DateTime)
		MyBase.New()
		Me.Grp_gp = Grp_gp
		Me.Prog_gp = Prog_gp
		Me.Atrib_gp = Atrib_gp
		Me.UsrCad_gp = UsrCad_gp
		Me.DataCad_gp = DataCad_gp
	End Sub
	#End Region

#Region "Propiedades"
	Private _Grp_gp as String
	Public Overridable Property Grp_gp() As String
		Get
			Return _Grp_gp
		End Get
		Set(Byval Value As String)
			_Grp_gp = Value
		End Set
	End Property

	Private _Prog_gp as String
	Public Overridable Property Prog_gp() As String
		Get
			Return _Prog_gp
		End Get
		Set(Byval Value As String)
			_Prog_gp = Value
		End Set
	End Property

	Private _Atrib_gp as Byte
	Public Overridable Property Atrib_gp() As Byte
		Get
			Return _Atrib_gp
		End Get
		Set(Byval Value As Byte)
			_Atrib_gp = Value
		End Set
	End Property

	Private _UsrCad_gp as String
	Public Overridable Property UsrCad_gp() As String
		Get
			Return _UsrCad_gp
		End Get
		Set(Byval Value As String)
			_UsrCad_gp = Value
		End Set
	End Property

	''' <summary>
	''' Stored as Nullable(Of DateTime) but exposed as a plain DateTime, because the getter reads
	''' .Value. After the empty constructor, reading DataCad_gp throws InvalidOperationException
	''' until the setter has run. The full constructor always assigns it.
	''' </summary>
	Private _DataCad_gp as Nullable(Of DateTime)
	Public Overridable Property DataCad_gp() As DateTime
		Get
			Return _DataCad_gp.Value
		End Get
		Set(Byval Value As DateTime)
			_DataCad_gp = Value
		End Set
	End Property

	#End Region

#Region "Métodos Create, Read, Update e Delete"
	Private _columnNames As _GrpProg.GrpProgColumnNames
	Public Function ColumnNames As _GrpProg.GrpProgColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _GrpProg.GrpProgColumnNames()
		End If
		Return _columnNames
	End Function
	#End Region

End Class
#End Region
