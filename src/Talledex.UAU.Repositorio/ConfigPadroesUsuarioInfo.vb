' Holds one row of five typed values as a mutable object, and each property is a plain get/set
' over its own private field. The values are filled one property at a time or through a
' constructor. ColumnNames returns a column-names object from the DAL that is built on first use
' and then reused by the same instance. Both filling constructors assign through the Overridable
' properties, so a subclass's override of any setter already runs while the object is being built.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so adding, removing
''' or reordering them changes the layout that COM clients are bound to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class ConfigPadroesUsuarioInfo
	Inherits Info


	#Region "Properties"

	Public Overridable Property Id_cfg As Integer
		Get
			Return _Id_cfg
		End Get
		Set (ByVal value As Integer)
			_Id_cfg = value
		End Set
	End Property

	Private _Id_cfg As Integer

	Public Overridable Property LoginUsr_cfg As String
		Get
			Return _LoginUsr_cfg
		End Get
		Set (ByVal value As String)
			_LoginUsr_cfg = value
		End Set
	End Property

	Private _LoginUsr_cfg As String

	''' <summary>
	''' Byte holds 0 to 255. Under Option Strict On an Integer such as 256 needs CByte, which throws
	''' OverflowException instead of wrapping.
	''' </summary>
	Public Overridable Property UserControl_cfg As Byte
		Get
			Return _UserControl_cfg
		End Get
		Set (ByVal value As Byte)
			_UserControl_cfg = value
		End Set
	End Property

	Private _UserControl_cfg As Byte

	Public Overridable Property FlagPadrao_cfg As Byte
		Get
			Return _FlagPadrao_cfg
		End Get
		Set (ByVal value As Byte)
			_FlagPadrao_cfg = value
		End Set
	End Property

	Private _FlagPadrao_cfg As Byte

	Public Overridable Property Valor_cfg As String
		Get
			Return _Valor_cfg
		End Get
		Set (ByVal value As String)
			_Valor_cfg = value
		End Set
	End Property

	Private _Valor_cfg As String


	#End Region

	
	#Region "Class Methods"
	''' <summary>
	''' Creates the column-names object on the first call and caches it in _columnNames, so every
	''' later call on this instance returns that same object.
	''' </summary>
	Public Function ColumnNames() As _ConfigPadroesUsuario.ConfigPadroesUsuarioColumnNames

		If _columnNames Is Nothing Then
			_columnNames = New _ConfigPadroesUsuario.ConfigPadroesUsuarioColumnNames()
		End If

		Return _columnNames
	End Function

	Private _columnNames As _ConfigPadroesUsuario.ConfigPadroesUsuarioColumnNames

	#End Region

	#Region "Constructors"

	Public Sub New()

	End Sub

	Public Sub New(ByVal Id_cfg As Integer, ByVal LoginUsr_cfg As String, ByVal UserControl_cfg As Byte, ByVal FlagPadrao_cfg As Byte, ByVal Valor_cfg As String)

		Me.Id_cfg = Id_cfg
		Me.LoginUsr_cfg = LoginUsr_cfg
		Me.UserControl_cfg = UserControl_cfg
		Me.FlagPadrao_cfg = FlagPadrao_cfg
		Me.Valor_cfg = Valor_cfg
	End Sub

	''' <summary>
	''' Id_cfg is not assigned here and stays at 0, the Integer default.
	''' </summary>
	Public Sub New(ByVal LoginUsr_cfg As String, ByVal UserControl_cfg As Byte, ByVal FlagPadrao_cfg As Byte, ByVal Valor_cfg As String)

		Me.LoginUsr_cfg = LoginUsr_cfg
		Me.UserControl_cfg = UserControl_cfg
		Me.FlagPadrao_cfg = FlagPadrao_cfg
		Me.Valor_cfg = Valor_cfg
	End Sub


	#End Region

End Class
