''' <summary>
''' Holds one record's values as typed properties on top of DAL.Info, and the AutoDual attribute
''' exposes its public members to COM clients through a dual class interface. The constructor with
''' arguments fills every field through the properties. ColumnNames hands out one cached helper
''' object per instance.
''' </summary>
<Global.System.Runtime.InteropServices.ClassInterfaceAttribute(Global.System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ServItemManutInfo
	Inherits DAL.Info

#Region " Attributes "

	Private _CodPes_ServMnt As Int32
	Private _NumItem_ServMnt As Int32
	Private _NumMnt_ServMnt As Int32
	Private _NumPat_ServMnt As Int32
	''' <summary>
	''' Nullable, so an instance made with the parameterless constructor has no percentage until one
	''' is assigned; until then the getter's .Value throws InvalidOperationException.
	''' </summary>
	Private _PorcentServ_ServMnt As Nullable(Of Double)

#End Region

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Assigns through the Overridable properties, so a derived class's setter overrides also run
	''' here, and afterwards PorcentServ_ServMnt always holds a value.
	''' </summary>
	Public Sub New(ByVal CodPes_ServMnt As Int32, ByVal NumItem_ServMnt As Int32, ByVal NumMnt_ServMnt As Int32, ByVal NumPat_ServMnt As Int32, ByVal PorcentServ_ServMnt As Double)
		Me.CodPes_ServMnt = CodPes_ServMnt
		Me.NumItem_ServMnt = NumItem_ServMnt
		Me.NumMnt_ServMnt = NumMnt_ServMnt
		Me.NumPat_ServMnt = NumPat_ServMnt

		Me.PorcentServ_ServMnt = PorcentServ_ServMnt
	End Sub

#End Region

#Region " ColumnNames "

	Private _ColumnNames As _ServItemManut.ServItemManutColumnNames

	Public Function ColumnNames() As _ServItemManut.ServItemManutColumnNames
	' The helper is created on the first call, and later calls return the same instance.
	If _ColumnNames Is Nothing Then 
		_ColumnNames = New _ServItemManut.ServItemManutColumnNames()
	End If
	Return _ColumnNames
	End Function

#End Region

#Region " Properties "

	Public Overridable Property CodPes_ServMnt() As Int32
		Get
			Return Me._CodPes_ServMnt
		End Get
		Set(ByVal Value As Int32)
			Me._CodPes_ServMnt = Value
		End Set
	End Property

	Public Overridable Property NumItem_ServMnt() As Int32
		Get
			Return Me._NumItem_ServMnt
		End Get
		Set(ByVal Value As Int32)
			Me._NumItem_ServMnt = Value
		End Set
	End Property

	Public Overridable Property NumMnt_ServMnt() As Int32
		Get
			Return Me._NumMnt_ServMnt
		End Get
		Set(ByVal Value As Int32)
			Me._NumMnt_ServMnt = Value
		End Set
	End Property

	Public Overridable Property NumPat_ServMnt() As Int32
		Get
			Return Me._NumPat_ServMnt
		End Get
		Set(ByVal Value As Int32)
			Me._NumPat_ServMnt = Value
		End Set
	End Property

	Public Overridable Property PorcentServ_ServMnt() As Double
		Get
			Return Me._PorcentServ_ServMnt.Value
		End Get
		Set(ByVal Value As Double)
			Me._PorcentServ_ServMnt = Value
		End Set
	End Property

#End Region


End Class
