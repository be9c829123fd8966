' Holds one record of eight values (four Integer numbers, two Byte values, a description string
' and a string named as XML) as Overridable properties over private fields, storing each value as
' given without parsing or checks. Objects are built either empty and then set one property at a
' time, or in one step by the eight-argument constructor, which routes each argument through its
' setter. None of the fields is Nullable, so every getter works right after either constructor and
' returns the type's default value until it is set. ColumnNames lazily creates and caches one
' _DashboardModelo.DashboardModeloColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM interop generate a dual class interface from the public members, so COM
''' clients can bind early or late; adding, removing or reordering public members changes that
''' generated interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DashboardModeloInfo
    Inherits Info

    Private _Num_dashmod As Integer
    Private _NumEtc_dashmod As Integer
    Private _NumCons_dashmod As Integer
    Private _NumEcg_dashmod As Integer
    Private _IntExtCons_dashmod As Byte
    Private _IntExtEstrut_dashmod As Byte
    Private _Descricao_dashmod As String
    ''' <summary>
    ''' Stored as a plain string; nothing here checks that it is well-formed XML.
    ''' </summary>
    Private _Xml_dashmod As String

    Sub New()
    End Sub


    Sub New(ByVal Num_dashmod As Integer, ByVal NumEtc_dashmod As Integer, ByVal NumCons_dashmod As Integer, ByVal NumEcg_dashmod As Integer, ByVal IntExtCons_dashmod As Byte, _
		ByVal IntExtEstrut_dashmod As Byte, ByVal Descricao_dashmod As String, ByVal Xml_dashmod As String)
        ' Each assignment goes through the Overridable property, so a derived class that overrides
        ' a setter sees constructor values pass through its code.
        Me.Num_dashmod = Num_dashmod
        Me.NumEtc_dashmod = NumEtc_dashmod
        Me.NumCons_dashmod = NumCons_dashmod
        Me.NumEcg_dashmod = NumEcg_dashmod
        Me.IntExtCons_dashmod = IntExtCons_dashmod
        Me.IntExtEstrut_dashmod = IntExtEstrut_dashmod
        Me.Descricao_dashmod = Descricao_dashmod
        Me.Xml_dashmod = Xml_dashmod
    End Sub

	Public Overridable Property Num_dashmod() As Integer
		Get
			Return _Num_dashmod
		End Get
		Set
			_Num_dashmod = Value
		End Set
	End Property

	Public Overridable Property NumEtc_dashmod() As Integer
		Get
			Return _NumEtc_dashmod
		End Get
		Set
			_NumEtc_dashmod = Value
		End Set
	End Property

	Public Overridable Property NumCons_dashmod() As Integer
		Get
			Return _NumCons_dashmod
		End Get
		Set
			_NumCons_dashmod = Value
		End Set
	End Property

	Public Overridable Property NumEcg_dashmod() As Integer
		Get
			Return _NumEcg_dashmod
		End Get
		Set
			_NumEcg_dashmod = Value
		End Set
	End Property

	Public Overridable Property IntExtCons_dashmod() As Byte
		Get
			Return _IntExtCons_dashmod
		End Get
		Set
			_IntExtCons_dashmod = Value
		End Set
	End Property

	Public Overridable Property IntExtEstrut_dashmod() As Byte
		Get
			Return _IntExtEstrut_dashmod
		End Get
		Set
			_IntExtEstrut_dashmod = Value
		End Set
	End Property

	Public Overridable Property Descricao_dashmod() As String
		Get
			Return _Descricao_dashmod
		End Get
		Set
			_Descricao_dashmod = Value
		End Set
	End Property

	Public Overridable Property Xml_dashmod() As String
		Get
			Return _Xml_dashmod
		End Get
		Set
			_Xml_dashmod = Value
		End Set
	End Property

	Public Function ColumnNames() As _DashboardModelo.DashboardModeloColumnNames
		' Static in an instance method means one cached object per DashboardModeloInfo. The first
		' call creates it, and later calls on the same instance return that same reference.
		Static columns As _DashboardModelo.DashboardModeloColumnNames
		If columns Is Nothing Then
			columns = New _DashboardModelo.DashboardModeloColumnNames()
		End If
		Return columns
	End Function
End Class
