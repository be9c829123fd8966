' A two-field data object on Info, with Overridable properties, an AutoDual COM-visible interface,
' and a ColumnNames accessor that lazily builds a CtrMnuColumnNames object per instance.
Imports System
Imports Talledex.UAU.DAL


''' <summary>
''' Class CtrMnuInfo.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>  _
Public Class CtrMnuInfo
	Inherits Info
	 
	Private _NumMod_ctrmnu As Byte 
	Private _CodMnu_ctrmnu As String 
	
	''' <summary>
	''' Inicializa uma nova instancia da classe CtrMnuInfo.
	''' </summary>
	Public Sub New
		MyBase.New
	End Sub

	''' <summary>
	''' Inicializa uma nova instancia da classe CtrMnuInfo.
	''' </summary>
	Public Sub New(ByVal NumMod_ctrmnu As Byte, ByVal CodMnu_ctrmnu As String)
		MyBase.New
		' Me selects the property over the same-named parameter, and routes the value through any
		' overriding setter.
		Me.NumMod_ctrmnu = NumMod_ctrmnu
		Me.CodMnu_ctrmnu = CodMnu_ctrmnu
	End Sub
	
	Public Overridable Property NumMod_ctrmnu() As Byte
		Get 
			Return _NumMod_ctrmnu
		End Get
		Set (value As Byte)
			_NumMod_ctrmnu = value
		End Set
	End Property 

	Public Overridable Property CodMnu_ctrmnu() As String
		Get 
			Return _CodMnu_ctrmnu
		End Get
		Set (value As String)
			_CodMnu_ctrmnu = value
		End Set
	End Property 

	Public Function ColumnNames() As _CtrMnu.CtrMnuColumnNames
		' Kept per instance: created on the first call on this object and returned unchanged
		' afterwards.
		Static cachedColumnNames As _CtrMnu.CtrMnuColumnNames
		If (Object.ReferenceEquals(cachedColumnNames, Nothing)) Then
			cachedColumnNames = New _CtrMnu.CtrMnuColumnNames
		End If
		Return cachedColumnNames
	End Function

End Class
