' Holds one record's values in private fields behind overridable properties. The class is exposed
' to COM and hands out a column-name helper object. The full constructor passes each argument
' through its property setter rather than writing the field, so a subclass that overrides a setter
' also runs during construction.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GrupoPatrimonio


''' <summary>
''' AutoDual builds the COM class interface from the public members, so adding, removing or
''' reordering members changes the interface that early-bound COM clients were built against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GrupoPatrimonioInfo
	Inherits Info
	Private _Codigo_GrPat As Integer
	Private _Descricao_GrPat As String
	Private _DataAlt_GrPat As DateTime
	Private _UsrAlt_GrPat As String
	''' <summary>
	''' Leaves every field at its language default: 0 for the code, Nothing for both strings and
	''' DateTime.MinValue for the date.
	''' </summary>
	Public Sub New()
	End Sub
	Public Sub New(Codigo_GrPat As Integer, Descricao_GrPat As String, DataAlt_GrPat As DateTime, UsrAlt_GrPat As String)
		Me.Codigo_GrPat = Codigo_GrPat
		Me.Descricao_GrPat = Descricao_GrPat
		Me.DataAlt_GrPat = DataAlt_GrPat
		Me.UsrAlt_GrPat = UsrAlt_GrPat
	End Sub
	Public Overridable Property Codigo_GrPat() As Integer
		Get
			Return _Codigo_GrPat
		End Get
		Set(value As Integer)
			_Codigo_GrPat = value
		End Set
	End Property
	Public Overridable Property Descricao_GrPat() As String
		Get
			Return _Descricao_GrPat
		End Get
		Set(value As String)
			_Descricao_GrPat = value
		End Set
	End Property
	Public Overridable Property DataAlt_GrPat() As DateTime
		Get
			Return _DataAlt_GrPat
		End Get
		Set(value As DateTime)
			_DataAlt_GrPat = value
		End Set
	End Property
	Public Overridable Property UsrAlt_GrPat() As String
		Get
			Return _UsrAlt_GrPat
		End Get
		Set(value As String)
			_UsrAlt_GrPat = value
		End Set
	End Property
	''' <summary>
	''' A Static local in an instance method is kept per object. Each GrupoPatrimonioInfo therefore
	''' builds its own GrupoPatrimonioColumnNames on the first call and returns that same object on
	''' later calls.
	''' </summary>
	Function ColumnNames() As GrupoPatrimonioColumnNames
		Static nomesColunas As GrupoPatrimonioColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GrupoPatrimonioColumnNames()
		Return nomesColunas
	End Function
End Class
