' A four-field data object on Info, exposed to COM through an AutoDual class interface, with
' Overridable properties and no validation. ColumnNames lazily builds a CtrlicColumnNames object
' once per instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CtrlicInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CtrlicInfo
	Inherits Info
	 
	Private _Term As String 
	Private _Log As String 
	''' <summary>
	''' Not Nullable, so Hor reads as DateTime.MinValue until it is assigned.
	''' </summary>
	Private _Hor As DateTime 
	Private _LibLic As Nullable(Of Boolean) 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CtrlicInfo.
	''' </summary>
	Public Sub New
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CtrlicInfo.
	''' </summary>
	Public Sub New(ByVal Term As String, ByVal Log As String, ByVal Hor As DateTime, ByVal LibLic As Boolean)
		MyBase.New
		Me.Term = Term
		Me.Log = Log
		Me.Hor = Hor
		Me.LibLic = LibLic
	End Sub
	
	Public Overridable Property Term() As String
		Get 
			Return _Term
		End Get
		Set (value As String)
			_Term = value
		End Set
	End Property 

	Public Overridable Property Log() As String
		Get 
			Return _Log
		End Get
		Set (value As String)
			_Log = value
		End Set
	End Property 

	Public Overridable Property Hor() As DateTime
		Get 
			Return _Hor
		End Get
		Set (value As DateTime)
			_Hor = value
		End Set
	End Property 

	Public Overridable Property LibLic() As Boolean
		Get 
			' The Nullable(Of Boolean) field is converted to Boolean here. If it was never set,
			' the conversion of the empty value raises InvalidOperationException rather than
			' returning False.
			Return _LibLic
		End Get 
		Set (value As Boolean) 
			_LibLic = value
		End Set 
	End Property 

	Public Function ColumnNames() As _Ctrlic.CtrlicColumnNames
		' The Static local lives per object, so each instance creates its names object once and
		' reuses it.
		Static cachedColumnNames As _Ctrlic.CtrlicColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _Ctrlic.CtrlicColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
