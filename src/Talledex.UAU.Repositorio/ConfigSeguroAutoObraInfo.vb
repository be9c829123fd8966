' Holds one row of five typed values as a mutable object, and each property wraps its own private
' field. No field is nullable, so unset values read as type defaults instead of failing. Values
' come either from individual property sets or from the five-argument constructor, which assigns
' through the Overridable setters. ColumnNames lazily creates and caches a per-instance
' column-names object.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigSeguroAutoObraInfo
	Inherits Info


	#Region "Properties"

	''' <summary>
	''' Short range is -32768 to 32767, and CShort(40000) throws OverflowException before reaching
	''' this setter.
	''' </summary>
	Public Overridable Property Empresa_csao As Short
		Get
			Return _Empresa_csao
		End Get
		Set (ByVal value As Short)
			_Empresa_csao = value
		End Set
	End Property

	Private _Empresa_csao As Short

	Public Overridable Property Obra_csao As String
		Get
			Return _Obra_csao
		End Get
		Set (ByVal value As String)
			_Obra_csao = value
		End Set
	End Property

	Private _Obra_csao As String

	Public Overridable Property NumCsa_csao As Integer
		Get
			Return _NumCsa_csao
		End Get
		Set (ByVal value As Integer)
			_NumCsa_csao = value
		End Set
	End Property

	Private _NumCsa_csao As Integer

	Public Overridable Property UsrCad_csao As String
		Get
			Return _UsrCad_csao
		End Get
		Set (ByVal value As String)
			_UsrCad_csao = value
		End Set
	End Property

	Private _UsrCad_csao As String

	Public Overridable Property DataCad_csao As Date
		Get
			Return _DataCad_csao
		End Get
		Set (ByVal value As Date)
			_DataCad_csao = value
		End Set
	End Property

	Private _DataCad_csao As Date


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Created on first call and then cached, so one instance always hands back the same
	''' column-names object.
	''' </summary>
	Public Function ColumnNames() As _ConfigSeguroAutoObra.ConfigSeguroAutoObraColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigSeguroAutoObra.ConfigSeguroAutoObraColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigSeguroAutoObra.ConfigSeguroAutoObraColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	''' <summary>
	''' Sets every property in declaration order through the Overridable setters, so subclass
	''' overrides run here.
	''' </summary>
	Public Sub New(ByVal Empresa_csao As Short, ByVal Obra_csao As String, ByVal NumCsa_csao As Integer, ByVal UsrCad_csao As String, ByVal DataCad_csao As Date)

		Me.Empresa_csao = Empresa_csao
		Me.Obra_csao = Obra_csao
		Me.NumCsa_csao = NumCsa_csao
		Me.UsrCad_csao = UsrCad_csao
		Me.DataCad_csao = DataCad_csao
	End Sub


	#End Region

End Class
