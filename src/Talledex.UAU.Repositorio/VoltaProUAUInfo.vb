''' <summary>
''' Holds eleven values of one record in Private fields behind Overridable properties: a Short, a
''' String, a Date, three Byte settings and five Boolean flags. It also hands out a column-names
''' object that is created lazily. None of the fields is Nullable, so every getter returns a value
''' even on a default-constructed object. The defaults are zero for the Byte and Short fields, False
''' for the Booleans, Date.MinValue for Mes_vop and Nothing for Obra_vop.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VoltaProUAUInfo
	Inherits Talledex.UAU.DAL.Info
	
	
#Region "Definice de Variaveis"
	
	Private _Empresa_vop As Short
	Private _Obra_vop As String
	Private _Mes_vop As Date
	''' <summary>
	''' The three Byte settings take any value from 0 to 255 with no range check in this class,
	''' whereas the Boolean fields that follow can hold only True or False.
	''' </summary>
	Private _TransfQtdeServ_vop As Byte
	Private _TransfSiVerba_vop As Byte
	Private _TransfSiQtde_vop As Byte
	Private _TransfPedido_vop As Boolean
	Private _TransfEstoque_vop As Boolean
	Private _CopiarQtdePlanAc_vop As Boolean
	Private _FecharMes_vop As Boolean
	Private _LiberaPgtoObra_vop As Boolean
	
#End Region
	
	#region "Construtores"
	
	Public Sub New()
		MyBase.New()
	End Sub
	
	
	''' <summary>
	''' Because no field is Nullable, this constructor and the parameterless one differ only in the
	''' starting values, never in whether a getter can throw.
	''' </summary>
	Public Sub New( _
				ByVal Empresa_vop As Short, _
				ByVal Obra_vop As String, _
				ByVal Mes_vop As Date, _
				ByVal TransfQtdeServ_vop As Byte, _
				ByVal TransfSiVerba_vop As Byte, _
				ByVal TransfSiQtde_vop As Byte, _
				ByVal TransfPedido_vop As Boolean, _
				ByVal TransfEstoque_vop As Boolean, _
				ByVal CopiarQtdePlanAc_vop As Boolean, _
				ByVal FecharMes_vop As Boolean, _
				ByVal LiberaPgtoObra_vop As Boolean)
		
		MyBase.New()
		
		' Assigned through the Overridable properties, so subclass setter overrides run during
		' construction; Me. picks the property over the same-named parameter.
		Me.Empresa_vop = Empresa_vop
		Me.Obra_vop = Obra_vop
		Me.Mes_vop = Mes_vop
		Me.TransfQtdeServ_vop = TransfQtdeServ_vop
		Me.TransfSiVerba_vop = TransfSiVerba_vop
		Me.TransfSiQtde_vop = TransfSiQtde_vop
		Me.TransfPedido_vop = TransfPedido_vop
		Me.TransfEstoque_vop = TransfEstoque_vop
		Me.CopiarQtdePlanAc_vop = CopiarQtdePlanAc_vop
		Me.FecharMes_vop = FecharMes_vop
		Me.LiberaPgtoObra_vop = LiberaPgtoObra_vop
	End Sub
	
#End Region
	
#Region "Propriedades"
	
	Public Overridable Property Empresa_vop() As Short
		Get
			Return _Empresa_vop
		End Get
		Set
			_Empresa_vop = Value
		End Set
	End Property
	
	Public Overridable Property Obra_vop() As String
		Get
			Return _Obra_vop
		End Get
		Set
			_Obra_vop = Value
		End Set
	End Property
	
	Public Overridable Property Mes_vop() As Date
		Get
			Return _Mes_vop
		End Get
		Set
			_Mes_vop = Value
		End Set
	End Property
	
	Public Overridable Property TransfQtdeServ_vop() As Byte
		Get
			Return _TransfQtdeServ_vop
		End Get
		Set
			_TransfQtdeServ_vop = Value
		End Set
	End Property
	
	Public Overridable Property TransfSiVerba_vop() As Byte
		Get
			Return _TransfSiVerba_vop
		End Get
		Set
			_TransfSiVerba_vop = Value
		End Set
	End Property
	
	Public Overridable Property TransfSiQtde_vop() As Byte
		Get
			Return _TransfSiQtde_vop
		End Get
		Set
			_TransfSiQtde_vop = Value
		End Set
	End Property
	
	Public Overridable Property TransfPedido_vop() As Boolean
		Get
			Return _TransfPedido_vop
		End Get
		Set
			_TransfPedido_vop = Value
		End Set
	End Property
	
	Public Overridable Property TransfEstoque_vop() As Boolean
		Get
			Return _TransfEstoque_vop
		End Get
		Set
			_TransfEstoque_vop = Value
		End Set
	End Property
	
	Public Overridable Property CopiarQtdePlanAc_vop() As Boolean
		Get
			Return _CopiarQtdePlanAc_vop
		End Get
		Set
			_CopiarQtdePlanAc_vop = Value
		End Set
	End Property
	
	Public Overridable Property FecharMes_vop() As Boolean
		Get
			Return _FecharMes_vop
		End Get
		Set
			_FecharMes_vop = Value
		End Set
	End Property
	
	Public Overridable Property LiberaPgtoObra_vop() As Boolean
		Get
			Return _LiberaPgtoObra_vop
		End Get
		Set
			_LiberaPgtoObra_vop = Value
		End Set
	End Property
	
#End Region
	
#Region "Definicoes do Objeto"
	
	''' <summary>
	''' Built on the first call and cached in _columnNames; later calls return the same object.
	''' </summary>
	Public Function ColumnNames() As _VoltaProUAU.VoltaProUAUColumnNames
		If _columnNames Is Nothing Then
			_columnNames = New _VoltaProUAU.VoltaProUAUColumnNames()
		End If
		
		Return _columnNames
	End Function
	
	Private _columnNames As _VoltaProUAU.VoltaProUAUColumnNames
	
#End Region
	
End Class
