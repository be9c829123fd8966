' Holds one record of eight values (two Integer numbers, a name, a Byte, two user strings and two
' dates) in private fields that are read and written only through Overridable properties, with no
' checks or conversion. An object is filled either one property at a time after the empty
' constructor, or all at once by the eight-argument constructor, which sends each argument through
' its property setter. The two date fields are Nullable, so whether their getters work depends on
' how the object was filled. ColumnNames creates one _Dashboard.DashboardColumnNames object per
' instance on first use and returns that same object after that.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DashboardInfo
    Inherits Info

    Private _Num_dash As Integer
    Private _NumDashMod_dash As Integer
    Private _Nome_dash As String
    Private _AtInat_dash As Byte
    Private _UsrCad_dash As String
    ''' <summary>
    ''' Starts as Nothing and gets a value only through the DataCad_dash setter, which the full
    ''' constructor always calls.
    ''' </summary>
    Private _DataCad_dash As Nullable(Of DateTime)
    Private _UsrAlt_dash As String
    Private _DataAlt_dash As Nullable(Of DateTime)

    Sub New()
    End Sub


    Sub New(ByVal Num_dash As Integer, ByVal NumDashMod_dash As Integer, ByVal Nome_dash As String, ByVal AtInat_dash As Byte, _
		ByVal UsrCad_dash As String, ByVal DataCad_dash As DateTime, ByVal UsrAlt_dash As String, ByVal DataAlt_dash As DateTime)
        ' The constructor assigns through Me.property rather than the field, so if a derived class
        ' overrides one of these properties, its override runs during construction.
        Me.Num_dash = Num_dash
        Me.NumDashMod_dash = NumDashMod_dash
        Me.Nome_dash = Nome_dash
        Me.AtInat_dash = AtInat_dash
        Me.UsrCad_dash = UsrCad_dash
        Me.DataCad_dash = DataCad_dash
        Me.UsrAlt_dash = UsrAlt_dash
        Me.DataAlt_dash = DataAlt_dash
    End Sub

	Public Overridable Property Num_dash() As Integer
		Get
			Return _Num_dash
		End Get
		Set
			_Num_dash = Value
		End Set
	End Property

	Public Overridable Property NumDashMod_dash() As Integer
		Get
			Return _NumDashMod_dash
		End Get
		Set
			_NumDashMod_dash = Value
		End Set
	End Property

	Public Overridable Property Nome_dash() As String
		Get
			Return _Nome_dash
		End Get
		Set
			_Nome_dash = Value
		End Set
	End Property

	Public Overridable Property AtInat_dash() As Byte
		Get
			Return _AtInat_dash
		End Get
		Set
			_AtInat_dash = Value
		End Set
	End Property

	Public Overridable Property UsrCad_dash() As String
		Get
			Return _UsrCad_dash
		End Get
		Set
			_UsrCad_dash = Value
		End Set
	End Property

	Public Overridable Property DataCad_dash() As DateTime
		Get
			' Reading .Value on an empty Nullable throws InvalidOperationException, so after the
			' parameterless constructor this getter fails until DataCad_dash has been assigned.
			Return _DataCad_dash.Value
		End Get
		Set
			_DataCad_dash = Value
		End Set
	End Property

	Public Overridable Property UsrAlt_dash() As String
		Get
			Return _UsrAlt_dash
		End Get
		Set
			_UsrAlt_dash = Value
		End Set
	End Property

	Public Overridable Property DataAlt_dash() As DateTime
		Get
			' Same precondition as DataCad_dash: this throws until a value has been set, either by
			' the full constructor or by this setter.
			Return _DataAlt_dash.Value
		End Get
        Set
            _DataAlt_dash = value
        End Set
    End Property

    Public Function ColumnNames() As _Dashboard.DashboardColumnNames
        ' A Static local in an instance method is kept per object, so each DashboardInfo builds
        ' its own column-names object on its first call and reuses it afterwards; two instances
        ' never share it.
        Static columns As _Dashboard.DashboardColumnNames
        If columns Is Nothing Then
            columns = New _Dashboard.DashboardColumnNames()
        End If
        Return columns
    End Function
End Class
