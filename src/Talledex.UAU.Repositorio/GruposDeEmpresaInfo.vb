' Holds one record of eight values in Protected fields, which derived classes can read directly
' without going through the overridable properties. Three of the fields are nullable, but their
' properties take and return plain Byte or DateTime. Every set therefore stores a real value, and
' the fields are empty only on a fresh object from the parameterless constructor. The column-name
' helper is created lazily for each instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GruposDeEmpresa


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GruposDeEmpresaInfo
	Inherits Info
	Protected _Codigo_cger As String
	Protected _Desc_cger As String
	''' <summary>
	''' These nullable fields start with no value; the argument constructor always fills them,
	''' because its parameters are plain Byte and DateTime.
	''' </summary>
	Protected _Anexos_cger As Nullable(Of Byte)
	Protected _AtInat_cger As Nullable(Of Byte)
	Protected _UsrCad_cger As String
	Protected _DataCad_cger As DateTime
	Protected _UsrAlt_cger As String
	Protected _DataAlt_cger As Nullable(Of DateTime)
	Public Sub New()
	End Sub
	''' <summary>
	''' Assignments go through the overridable setters, so each nullable field ends up holding the
	''' passed value; the argument constructor never leaves one of them empty.
	''' </summary>
	Public Sub New(Codigo_cger As String, Desc_cger As String, Anexos_cger As Byte, AtInat_cger As Byte, UsrCad_cger As String, DataCad_cger As DateTime, UsrAlt_cger As String, DataAlt_cger As DateTime)
		Me.Codigo_cger = Codigo_cger
		Me.Desc_cger = Desc_cger
		Me.Anexos_cger = Anexos_cger
		Me.AtInat_cger = AtInat_cger
		Me.UsrCad_cger = UsrCad_cger
		Me.DataCad_cger = DataCad_cger
		Me.UsrAlt_cger = UsrAlt_cger
		Me.DataAlt_cger = DataAlt_cger
	End Sub
	Public Overridable Property Codigo_cger() As String
		Get
			Return _Codigo_cger
		End Get
		Set(value As String)
			_Codigo_cger = value
		End Set
	End Property
	Public Overridable Property Desc_cger() As String
		Get
			Return _Desc_cger
		End Get
		Set(value As String)
			_Desc_cger = value
		End Set
	End Property
	Public Overridable Property Anexos_cger() As Byte
		Get
			' Returning Nullable(Of Byte) as Byte converts implicitly. If the field has no value,
			' as after the parameterless constructor, the read raises InvalidOperationException
			' instead of returning 0.
			Return _Anexos_cger
		End Get
		Set(value As Byte)
			_Anexos_cger = value
		End Set
	End Property
	Public Overridable Property AtInat_cger() As Byte
		Get
			Return _AtInat_cger
		End Get
		Set(value As Byte)
			_AtInat_cger = value
		End Set
	End Property
	Public Overridable Property UsrCad_cger() As String
		Get
			Return _UsrCad_cger
		End Get
		Set(value As String)
			_UsrCad_cger = value
		End Set
	End Property
	Public Overridable Property DataCad_cger() As DateTime
		Get
			Return _DataCad_cger
		End Get
		Set(value As DateTime)
			_DataCad_cger = value
		End Set
	End Property
	Public Overridable Property UsrAlt_cger() As String
		Get
			Return _UsrAlt_cger
		End Get
		Set(value As String)
			_UsrAlt_cger = value
		End Set
	End Property
	Public Overridable Property DataAlt_cger() As DateTime
		Get
			' Same conversion as for Anexos_cger: a field that was never set makes this read raise
			' InvalidOperationException rather than yield a date.
			Return _DataAlt_cger
		End Get
		Set(value As DateTime)
			_DataAlt_cger = value
		End Set
	End Property
	''' <summary>
	''' The Static local keeps the created GruposDeEmpresaColumnNames for this instance only, and
	''' builds it on the first call.
	''' </summary>
	Function ColumnNames() As GruposDeEmpresaColumnNames
		Static nomesColunas As GruposDeEmpresaColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GruposDeEmpresaColumnNames()
		Return nomesColunas
	End Function
End Class
