' Holds one record of six values, among them a start date and an end date. The end date is
' nullable in storage but exposed as a plain DateTime. Properties are overridable and COM-visible,
' the full constructor sets values through them, and the column-name helper is cached per
' instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._HistCargos


<ClassInterface(ClassInterfaceType.AutoDual)> Public Class HistCargosInfo
	Inherits Info
	Private _NumCapRH_HCar As Integer
	Private _CodCargo_HCar As String
	Private _DataInicio_HCar As DateTime
	''' <summary>
	''' Unlike DataInicio_HCar and DataCad_HCar, which default to DateTime.MinValue, this field
	''' starts with no value at all.
	''' </summary>
	Private _DataFim_HCar As Nullable(Of DateTime)
	Private _UsrCad_HCar As String
	Private _DataCad_HCar As DateTime
	Public Sub New()
	End Sub
	''' <summary>
	''' Passing the end date as a plain DateTime means the nullable field always receives a value
	''' here, even DateTime.MinValue if that is what the caller passes.
	''' </summary>
	Public Sub New(NumCapRH_HCar As Integer, CodCargo_HCar As String, DataInicio_HCar As DateTime, DataFim_HCar As DateTime, UsrCad_HCar As String, DataCad_HCar As DateTime)
		Me.NumCapRH_HCar = NumCapRH_HCar
		Me.CodCargo_HCar = CodCargo_HCar
		Me.DataInicio_HCar = DataInicio_HCar
		Me.DataFim_HCar = DataFim_HCar
		Me.UsrCad_HCar = UsrCad_HCar
		Me.DataCad_HCar = DataCad_HCar
	End Sub
	Public Overridable Property NumCapRH_HCar() As Integer
		Get
			Return _NumCapRH_HCar
		End Get
		Set(value As Integer)
			_NumCapRH_HCar = value
		End Set
	End Property
	Public Overridable Property CodCargo_HCar() As String
		Get
			Return _CodCargo_HCar
		End Get
		Set(value As String)
			_CodCargo_HCar = value
		End Set
	End Property
	Public Overridable Property DataInicio_HCar() As DateTime
		Get
			Return _DataInicio_HCar
		End Get
		Set(value As DateTime)
			_DataInicio_HCar = value
		End Set
	End Property
	Public Overridable Property DataFim_HCar() As DateTime
		Get
			' Reading the end date before it was assigned raises InvalidOperationException from
			' the implicit Nullable(Of DateTime) conversion, rather than returning MinValue.
			Return _DataFim_HCar
		End Get
		Set(value As DateTime)
			_DataFim_HCar = value
		End Set
	End Property
	Public Overridable Property UsrCad_HCar() As String
		Get
			Return _UsrCad_HCar
		End Get
		Set(value As String)
			_UsrCad_HCar = value
		End Set
	End Property
	Public Overridable Property DataCad_HCar() As DateTime
		Get
			Return _DataCad_HCar
		End Get
		Set(value As DateTime)
			_DataCad_HCar = value
		End Set
	End Property
	''' <summary>
	''' Created on the first call and cached for this object only.
	''' </summary>
	Function ColumnNames() As HistCargosColumnNames
		Static nomesColunas As HistCargosColumnNames
		If nomesColunas Is Nothing Then nomesColunas = New HistCargosColumnNames()
		Return nomesColunas
	End Function
End Class
