' Holds six values for one record in Private fields behind Overridable properties, filled either
' after the empty constructor or by the six-parameter constructor. None of the value fields is
' Nullable, so an unset property reads its default (0, Nothing or DateTime.MinValue) rather than
' throwing. ColumnNames returns a helper that each instance creates on first use, and the class is
' exposed to COM through an automatically generated dual interface.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescTarefaInfo
	Inherits Info
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns through the properties, so overridden setters in a subclass run during construction.
	''' </summary>
	Public Sub New(CodPesSind_PDTar As Int32, CodProvDesc_PDTar As Short, ComposicaoTarefa_PDTar As Byte, ComposicaoHE_PDTar As Byte, DataCad_PDTar As DateTime, UsrCad_PDTar As String)
		Me.CodPesSind_PDTar = CodPesSind_PDTar
		Me.CodProvDesc_PDTar = CodProvDesc_PDTar
		Me.ComposicaoTarefa_PDTar = ComposicaoTarefa_PDTar
		Me.ComposicaoHE_PDTar = ComposicaoHE_PDTar
		Me.DataCad_PDTar = DataCad_PDTar
		Me.UsrCad_PDTar = UsrCad_PDTar
	End Sub

	Private _CodPesSind_PDTar As Int32
	Public Overridable Property CodPesSind_PDTar() As Int32
		Get
			Return _CodPesSind_PDTar
		End Get
		Set
			_CodPesSind_PDTar = Value
		End Set
	End Property
	Private _CodProvDesc_PDTar As Short
	Public Overridable Property CodProvDesc_PDTar() As Short
		Get
			Return _CodProvDesc_PDTar
		End Get
		Set
			_CodProvDesc_PDTar = Value
		End Set
	End Property
	Private _ComposicaoTarefa_PDTar As Byte
	Public Overridable Property ComposicaoTarefa_PDTar() As Byte
		Get
			Return _ComposicaoTarefa_PDTar
		End Get
		Set
			_ComposicaoTarefa_PDTar = Value
		End Set
	End Property
	Private _ComposicaoHE_PDTar As Byte
	Public Overridable Property ComposicaoHE_PDTar() As Byte
		Get
			Return _ComposicaoHE_PDTar
		End Get
		Set
			_ComposicaoHE_PDTar = Value
		End Set
	End Property
	Private _DataCad_PDTar As System.DateTime
	Public Overridable Property DataCad_PDTar() As System.DateTime
		Get
			Return _DataCad_PDTar
		End Get
		Set
			_DataCad_PDTar = Value
		End Set
	End Property
	Private _UsrCad_PDTar As String
	Public Overridable Property UsrCad_PDTar() As String
		Get
			Return _UsrCad_PDTar
		End Get
		Set
			_UsrCad_PDTar = Value
		End Set
	End Property

	Private _columnNames As _ProvDescTarefa.ProvDescTarefaColumnNames

	''' <summary>
	''' Creates the helper on the first call and caches it in _columnNames, so later calls on this
	''' instance return the same object.
	''' </summary>
	Public Overloads Function ColumnNames() As _ProvDescTarefa.ProvDescTarefaColumnNames
		If(_columnNames Is Nothing) Then
			_columnNames = New _ProvDescTarefa.ProvDescTarefaColumnNames()
		End If
		Return _columnNames
	End Function
End Class
