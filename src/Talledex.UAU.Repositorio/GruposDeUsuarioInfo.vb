' Holds one record of five values behind overridable properties on a COM-visible class. Two of the
' fields are nullable while their properties use plain Byte and DateTime, so values set through
' the class are never empty. The column-name helper is cached per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GruposDeUsuario


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GruposDeUsuarioInfo
	Inherits Info
	Private _Cod_cad As String
	Private _Descr_cad As String
	''' <summary>
	''' Nullable storage starts empty; both nullable fields stay empty only after the parameterless
	''' constructor and until their setters run.
	''' </summary>
	Private _Anexos_cad As Nullable(Of Byte)
	Private _UsrAlt_Cad As String
	Private _DataAlt_Cad As Nullable(Of DateTime)
	Public Sub New()
	End Sub
	Public Sub New(Cod_cad As String, Descr_cad As String, Anexos_cad As Byte, UsrAlt_Cad As String, DataAlt_Cad As DateTime)
		Me.Cod_cad = Cod_cad
		Me.Descr_cad = Descr_cad
		Me.Anexos_cad = Anexos_cad
		Me.UsrAlt_Cad = UsrAlt_Cad
		Me.DataAlt_Cad = DataAlt_Cad
	End Sub
	Public Overridable Property Cod_cad() As String
		Get
			Return _Cod_cad
		End Get
		Set(value As String)
			_Cod_cad = value
		End Set
	End Property
	Public Overridable Property Descr_cad() As String
		Get
			Return _Descr_cad
		End Get
		Set(value As String)
			_Descr_cad = value
		End Set
	End Property
	Public Overridable Property Anexos_cad() As Byte
		Get
			' An empty field makes this implicit conversion to Byte raise
			' InvalidOperationException, so set the value before reading it on an object built
			' without arguments.
			Return _Anexos_cad
		End Get
		Set(value As Byte)
			_Anexos_cad = value
		End Set
	End Property
	Public Overridable Property UsrAlt_Cad() As String
		Get
			Return _UsrAlt_Cad
		End Get
		Set(value As String)
			_UsrAlt_Cad = value
		End Set
	End Property
	Public Overridable Property DataAlt_Cad() As DateTime
		Get
			' The same implicit conversion applies here: reading DataAlt_Cad on an object where it
			' was never set throws instead of returning a date.
			Return _DataAlt_Cad
		End Get
		Set(value As DateTime)
			_DataAlt_Cad = value
		End Set
	End Property
	''' <summary>
	''' The Static local is per object, so this builds a GruposDeUsuarioColumnNames on the first
	''' call for each instance.
	''' </summary>
	Function ColumnNames() As GruposDeUsuarioColumnNames
		Static nomesColunas As GruposDeUsuarioColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GruposDeUsuarioColumnNames()
		Return nomesColunas
	End Function
End Class
