' Stores one record of eight values in Protected fields, read and written through overridable
' properties and exposed to COM. The attachment flag, the active flag and the alteration date are
' nullable in storage, but their properties deal only in plain values. Setting them always
' produces a value, and reading one that was never set fails on conversion. Each instance lazily
' builds and keeps its own column-name helper.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._GruposDeObra


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class GruposDeObraInfo
	Inherits Info
	Protected _Codigo_cger As String
	Protected _Desc_cger As String
	''' <summary>
	''' The field is spelled with a capital C, which the matching property and constructor parameter
	''' also use; VB names are case-insensitive, so every spelling refers to the same member.
	''' </summary>
	Protected _Anexos_Cger As Nullable(Of Byte)
	Protected _AtInat_cger As Nullable(Of Byte)
	Protected _UsrCad_cger As String
	Protected _DataCad_cger As DateTime
	Protected _UsrAlt_cger As String
	Protected _DataAlt_cger As Nullable(Of DateTime)
	Public Sub New()
	End Sub
	''' <summary>
	''' Each argument goes through its setter, so a subclass override sees every value, and all
	''' three nullable fields end up holding a value.
	''' </summary>
	Public Sub New(Codigo_cger As String, Desc_cger As String, Anexos_Cger As Byte, AtInat_cger As Byte, UsrCad_cger As String, DataCad_cger As DateTime, UsrAlt_cger As String, DataAlt_cger As DateTime)
		Me.Codigo_cger = Codigo_cger
		Me.Desc_cger = Desc_cger
		Me.Anexos_Cger = Anexos_Cger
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
	Public Overridable Property Anexos_Cger() As Byte
		Get
			' The implicit Nullable(Of Byte)-to-Byte conversion throws InvalidOperationException
			' when the field is empty; an empty field occurs only when the parameterless
			' constructor was used and this setter was never called.
			Return _Anexos_Cger
		End Get
		Set(value As Byte)
			_Anexos_Cger = value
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
			' Like the other nullable fields, reading this before any assignment raises
			' InvalidOperationException instead of returning DateTime.MinValue.
			Return _DataAlt_cger
		End Get
		Set(value As DateTime)
			_DataAlt_cger = value
		End Set
	End Property
	''' <summary>
	''' The helper is created once per object, on the first call, and reused from the Static local
	''' afterwards.
	''' </summary>
	Function ColumnNames() As GruposDeObraColumnNames
		Static nomesColunas As GruposDeObraColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New GruposDeObraColumnNames()
		Return nomesColunas
	End Function
End Class
