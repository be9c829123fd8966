' Holds three values of one record (a date, a string and a Double factor) behind Overridable
' properties. The constructor sets all three through those setters, and ColumnNames caches one
' MoedaCorrColumnNames per instance. No field is nullable, so no getter throws.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _MoedaCorr
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MoedaCorrInfo
	 Inherits Info
	''' <summary>
	''' A plain Date, so an unset value reads as 1/1/0001 instead of throwing.
	''' </summary>
	Private _Data_mc As Date
	Private _Moeda_mc As string
	Private _Fator_mc As Double

	Public Sub New()

	End Sub

	Public Sub New(
		ByVal Data_mc As Date, 
		ByVal Moeda_mc As string, 
		ByVal Fator_mc As Double
		)

	Me.New()

		Me.Data_mc = Data_mc 
		Me.Moeda_mc = Moeda_mc 
		Me.Fator_mc = Fator_mc 
	End Sub

	Public Overridable Property Data_mc() As Date
		Get
			Return _Data_mc
		End Get
		Set
			_Data_mc = Value
		End Set
	End Property

	Public Overridable Property Moeda_mc() As string
		Get
			Return _Moeda_mc
		End Get
		Set
			_Moeda_mc = Value
		End Set
	End Property

	Public Overridable Property Fator_mc() As Double
		Get
			Return _Fator_mc
		End Get
		Set
			_Fator_mc = Value
		End Set
	End Property

	Private _columnNames As _MoedaCorr.MoedaCorrColumnNames
	Public Function ColumnNames() As _MoedaCorr.MoedaCorrColumnNames
	  If (_columnNames Is Nothing) Then
	     _columnNames = New _MoedaCorr.MoedaCorrColumnNames()
	  End If
	  Return _columnNames
	End Function

End Class
