' Holds one record made of a string code, an integer number, a string and a date, each behind an
' overridable property on a COM-visible class. The full constructor routes each argument through
' the matching property setter, and a column-name helper is created lazily per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GruposDeObraPlanejamentos


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GruposDeObraPlanejamentosInfo
	Inherits Info
	Protected _CodGrupo_gop As String
	Protected _NumPpl_gop As Integer
	Protected _UsrCad_gop As String
	Protected _DataCad_gop As DateTime
	Public Sub New()
	End Sub
	''' <summary>
	''' The string and integer passed here are stored as given; the class performs no checks, so
	''' Nothing for either string is accepted.
	''' </summary>
	Public Sub New(CodGrupo_gop As String, NumPpl_gop As Integer, UsrCad_gop As String, DataCad_gop As DateTime)
		Me.CodGrupo_gop = CodGrupo_gop
		Me.NumPpl_gop = NumPpl_gop
		Me.UsrCad_gop = UsrCad_gop
		Me.DataCad_gop = DataCad_gop
	End Sub
	Public Overridable Property CodGrupo_gop() As String
		Get
			Return _CodGrupo_gop
		End Get
		Set(value As String)
			_CodGrupo_gop = value
		End Set
	End Property
	Public Overridable Property NumPpl_gop() As Integer
		Get
			Return _NumPpl_gop
		End Get
		Set(value As Integer)
			_NumPpl_gop = value
		End Set
	End Property
	Public Overridable Property UsrCad_gop() As String
		Get
			Return _UsrCad_gop
		End Get
		Set(value As String)
			_UsrCad_gop = value
		End Set
	End Property
	Public Overridable Property DataCad_gop() As DateTime
		Get
			Return _DataCad_gop
		End Get
		Set(value As DateTime)
			_DataCad_gop = value
		End Set
	End Property
	''' <summary>
	''' Each instance has its own cached GruposDeObraPlanejamentosColumnNames, built when this
	''' method is first called.
	''' </summary>
	Function ColumnNames() As GruposDeObraPlanejamentosColumnNames
		Static nomesColunas As GruposDeObraPlanejamentosColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GruposDeObraPlanejamentosColumnNames()
		Return nomesColunas
	End Function
End Class
