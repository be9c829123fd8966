' Carries one ItensEntrega record as a Talledex.UAU.DAL.Info object. It is filled either property
' by property after the empty constructor or all at once through the nine-argument constructor,
' and ColumnNames returns a cached column-name set.
Option Strict Off
Option Explicit On

''' <summary>
''' AutoDual builds the COM interface from the public members, so changing or reordering them
''' changes what COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensEntregaInfo
	Inherits Talledex.UAU.DAL.Info


	''' <summary>
	''' Only Qtde_ItensEnt has a Nullable backing field, so after this constructor it is the only
	''' getter that throws. The other properties read 0 or Nothing.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Me. is needed because the parameters share the property names. Every value passes through an
	''' Overridable setter, so this overload leaves Qtde_ItensEnt holding a value.
	''' </summary>
	Public Sub New(ByVal Empresa_ItensEnt As Short, ByVal NumCot_ItensEnt As Integer, ByVal CondPag_ItensEnt As Byte, ByVal CodIns_ItensEnt As String, ByVal CodForn_ItensEnt As Integer, ByVal NumEnt_ItensEnt As Integer, ByVal Qtde_ItensEnt As Double, ByVal Num_ItensEnt As Integer, ByVal CodServ_ItensEnt As String)

		Me.Empresa_ItensEnt = Empresa_ItensEnt
		Me.NumCot_ItensEnt = NumCot_ItensEnt
		Me.CondPag_ItensEnt = CondPag_ItensEnt
		Me.CodIns_ItensEnt = CodIns_ItensEnt
		Me.CodForn_ItensEnt = CodForn_ItensEnt
		Me.NumEnt_ItensEnt = NumEnt_ItensEnt
		Me.Qtde_ItensEnt = Qtde_ItensEnt
		Me.Num_ItensEnt = Num_ItensEnt
		Me.CodServ_ItensEnt = CodServ_ItensEnt

	End Sub


	Protected _Empresa_ItensEnt As Short
	Public Overridable Property Empresa_ItensEnt() As Short
        Get
            Empresa_ItensEnt = _Empresa_ItensEnt
        End Get
        Set(ByVal value As Short)
            _Empresa_ItensEnt = value
		End Set
	End Property

Protected _NumCot_ItensEnt As Integer
	Public Overridable Property NumCot_ItensEnt() As Integer
        Get
            NumCot_ItensEnt = _NumCot_ItensEnt
        End Get
        Set(ByVal value As Integer)
            _NumCot_ItensEnt = value
		End Set
	End Property

Protected _CondPag_ItensEnt As Byte
	Public Overridable Property CondPag_ItensEnt() As Byte
        Get
            CondPag_ItensEnt = _CondPag_ItensEnt
        End Get
        Set(ByVal value As Byte)
            _CondPag_ItensEnt = value
		End Set
	End Property

Protected _CodIns_ItensEnt As String
	Public Overridable Property CodIns_ItensEnt() As String
        Get
            CodIns_ItensEnt = _CodIns_ItensEnt
        End Get
        Set(ByVal value As String)
            _CodIns_ItensEnt = value
		End Set
	End Property

Protected _CodForn_ItensEnt As Integer
	Public Overridable Property CodForn_ItensEnt() As Integer
        Get
            CodForn_ItensEnt = _CodForn_ItensEnt
        End Get
        Set(ByVal value As Integer)
            _CodForn_ItensEnt = value
		End Set
	End Property

Protected _NumEnt_ItensEnt As Integer
	Public Overridable Property NumEnt_ItensEnt() As Integer
        Get
            NumEnt_ItensEnt = _NumEnt_ItensEnt
        End Get
        Set(ByVal value As Integer)
            _NumEnt_ItensEnt = value
		End Set
	End Property

Protected _Qtde_ItensEnt As Nullable(Of Double)
	Public Overridable Property Qtde_ItensEnt() As Double
        Get
            ' Nullable.Value raises InvalidOperationException when the quantity has never been
            ' set.
            Qtde_ItensEnt = _Qtde_ItensEnt.Value
        End Get
        Set(ByVal value As Double)
            _Qtde_ItensEnt = value
		End Set
	End Property

Protected _Num_ItensEnt As Integer
	Public Overridable Property Num_ItensEnt() As Integer
        Get
            Num_ItensEnt = _Num_ItensEnt
        End Get
        Set(ByVal value As Integer)
            _Num_ItensEnt = value
		End Set
	End Property

Protected _CodServ_ItensEnt As String
	Public Overridable Property CodServ_ItensEnt() As String
        Get
            CodServ_ItensEnt = _CodServ_ItensEnt
        End Get
        Set(ByVal value As String)
            _CodServ_ItensEnt = value
		End Set
	End Property


	''' <summary>
	''' Lazily creates the column-name object once per instance and returns the same object on later
	''' calls.
	''' </summary>
	Public Function ColumnNames() As _ItensEntrega.ItensEntregaColumnNames
		If _ItensEntregaColumnNames Is Nothing Then
			_ItensEntregaColumnNames = New _ItensEntrega.ItensEntregaColumnNames
		End If
		Return _ItensEntregaColumnNames
	End Function

	Private _ItensEntregaColumnNames As _ItensEntrega.ItensEntregaColumnNames
End Class
