' Carries one record of a string code, two integers and a byte flag through overridable properties
' on a COM-visible class. The full constructor fills the fields through the property setters, and
' the column-name object is created lazily per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._HierarquiaEstrutura


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HierarquiaEstruturaInfo
	Inherits Info
	Private _CodCargo_hqe As String
	Private _CodHrq_hqe As Integer
	Private _NumNivel_hqe As Integer
	''' <summary>
	''' Stored as a Byte, so it takes values from 0 to 255 and defaults to 0 under the parameterless
	''' constructor.
	''' </summary>
	Private _PodeAlterar_hqe As Byte
	Public Sub New()
	End Sub
	Public Sub New(CodCargo_hqe As String, CodHrq_hqe As Integer, NumNivel_hqe As Integer, PodeAlterar_hqe As Byte)
		Me.CodCargo_hqe = CodCargo_hqe
		Me.CodHrq_hqe = CodHrq_hqe
		Me.NumNivel_hqe = NumNivel_hqe
		Me.PodeAlterar_hqe = PodeAlterar_hqe
	End Sub
	Public Overridable Property CodCargo_hqe() As String
		Get
			Return _CodCargo_hqe
		End Get
		Set(value As String)
			_CodCargo_hqe = value
		End Set
	End Property
	Public Overridable Property CodHrq_hqe() As Integer
		Get
			Return _CodHrq_hqe
		End Get
		Set(value As Integer)
			_CodHrq_hqe = value
		End Set
	End Property
	Public Overridable Property NumNivel_hqe() As Integer
		Get
			Return _NumNivel_hqe
		End Get
		Set(value As Integer)
			_NumNivel_hqe = value
		End Set
	End Property
	Public Overridable Property PodeAlterar_hqe() As Byte
		Get
			Return _PodeAlterar_hqe
		End Get
		Set(value As Byte)
			_PodeAlterar_hqe = value
		End Set
	End Property
	''' <summary>
	''' Builds its HierarquiaEstruturaColumnNames on the first call and returns the same object on
	''' later calls on this instance.
	''' </summary>
	Function ColumnNames() As HierarquiaEstruturaColumnNames
		Static nomesColunas As HierarquiaEstruturaColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HierarquiaEstruturaColumnNames()
		Return nomesColunas
	End Function
End Class
