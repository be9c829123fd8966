' Holds one record of five values (two Integer numbers, a parameter name, a Byte and a string
' value) as Overridable properties over private fields, with no checks or conversion. It is filled
' either after the empty constructor or by the five-argument constructor, which calls each setter
' in turn. ColumnNames caches one _DashboardParametro.DashboardParametroColumnNames object per
' instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DashboardParametroInfo
    Inherits Info

    Private _NumDash_dashp As Integer
    Private _NumCons_dashp As Integer
    Private _Parametro_dashp As String
    Private _IntExtCons_dashp As Byte
    ''' <summary>
    ''' Kept as a string whatever the value represents; any conversion to another type happens
    ''' outside this class.
    ''' </summary>
    Private _ValorDef_dashp As String

    Sub New()
    End Sub


    Sub New(ByVal NumDash_dashp As Integer, ByVal NumCons_dashp As Integer, ByVal Parametro_dashp As String, ByVal IntExtCons_dashp As Byte, _
		ByVal ValorDef_dashp As String)
        ' Goes through the property setters, so overrides in a derived class take part in
        ' construction.
        Me.NumDash_dashp = NumDash_dashp
        Me.NumCons_dashp = NumCons_dashp
        Me.Parametro_dashp = Parametro_dashp
        Me.IntExtCons_dashp = IntExtCons_dashp
        Me.ValorDef_dashp = ValorDef_dashp
    End Sub

	Public Overridable Property NumDash_dashp() As Integer
		Get
			Return _NumDash_dashp
		End Get
		Set
			_NumDash_dashp = Value
		End Set
	End Property

	Public Overridable Property NumCons_dashp() As Integer
		Get
			Return _NumCons_dashp
		End Get
		Set
			_NumCons_dashp = Value
		End Set
	End Property

	Public Overridable Property Parametro_dashp() As String
		Get
			Return _Parametro_dashp
		End Get
		Set
			_Parametro_dashp = Value
		End Set
	End Property

	Public Overridable Property IntExtCons_dashp() As Byte
		Get
			Return _IntExtCons_dashp
		End Get
		Set
			_IntExtCons_dashp = Value
		End Set
	End Property

	Public Overridable Property ValorDef_dashp() As String
		Get
			Return _ValorDef_dashp
		End Get
		Set
			_ValorDef_dashp = Value
		End Set
	End Property

	Public Function ColumnNames() As _DashboardParametro.DashboardParametroColumnNames
		' The Static local is per instance: it is created on the first ColumnNames call and
		' returned unchanged after that.
		Static columns As _DashboardParametro.DashboardParametroColumnNames
		If columns Is Nothing Then
			columns = New _DashboardParametro.DashboardParametroColumnNames()
		End If
		Return columns
	End Function
End Class
