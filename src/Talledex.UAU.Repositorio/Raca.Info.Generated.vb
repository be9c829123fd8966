' Holds one record's four values as overridable properties over private fields, exposed to COM
' through a generated dual interface. No field is nullable, so every getter returns either the
' stored value or the type's default, and never throws when unset. ColumnNames lazily builds and
' caches a column-name object.
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RacaInfo
Inherits Talledex.UAU.DAL.Info

	'''<summary>
	'''Construtor padrão
	'''</summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Sends each argument through its property setter, so any subclass override of a setter also
	''' runs at construction.
	''' </summary>
	Public Sub New(ByVal Codigo_Raca As String, ByVal Descricao_Raca As String, ByVal UsrAlt_Raca As String, ByVal DataAlt_Raca As DateTime)
	Me.Codigo_Raca = Codigo_Raca
	Me.Descricao_Raca = Descricao_Raca
	Me.UsrAlt_Raca = UsrAlt_Raca
	Me.DataAlt_Raca = DataAlt_Raca
	End Sub

	Private _Codigo_Raca As String
	Private _Descricao_Raca As String
	Private _UsrAlt_Raca As String
	''' <summary>
	''' Plain DateTime, so an unset DataAlt_Raca reads as DateTime's default value.
	''' </summary>
	Private _DataAlt_Raca As DateTime

	Public Overridable Property Codigo_Raca() As String
		Get
			Codigo_Raca = _Codigo_Raca
		End Get
		Set(ByVal value As String)
			_Codigo_Raca = value
		End Set
	End Property

	Public Overridable Property Descricao_Raca() As String
		Get
			Descricao_Raca = _Descricao_Raca
		End Get
		Set(ByVal value As String)
			_Descricao_Raca = value
		End Set
	End Property

	Public Overridable Property UsrAlt_Raca() As String
		Get
			UsrAlt_Raca = _UsrAlt_Raca
		End Get
		Set(ByVal value As String)
			_UsrAlt_Raca = value
		End Set
	End Property

	Public Overridable Property DataAlt_Raca() As DateTime
		Get
			DataAlt_Raca = _DataAlt_Raca
		End Get
		Set(ByVal value As DateTime)
			_DataAlt_Raca = value
		End Set
	End Property


	Private cli As _Raca.RacaColumnNames
	''' <summary>
	''' Creates the column-name object once per instance and returns that same object on later
	''' calls.
	''' </summary>
	Public Function ColumnNames() As _Raca.RacaColumnNames
		If cli Is Nothing Then cli = New _Raca.RacaColumnNames
		Return cli
	End Function
End Class
