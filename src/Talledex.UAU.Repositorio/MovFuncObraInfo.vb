''' <summary>
''' Carries one row of eleven values, from Empresa_MovFObra through Anexos_MovFObra, between the
''' data layer and its callers. Values enter through the eleven-argument constructor, which sends
''' each through its overridable property, or through the setters after the empty constructor, and
''' the getters hand them back. Backing fields are Protected, so a subclass can read or clear them
''' directly. The AutoDual attribute exposes the public members to COM as a dual interface, and
''' ColumnNames supplies a cached column-name object.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class MovFuncObraInfo
	Inherits Talledex.UAU.DAL.Info

	Protected _Empresa_MovFObra As Short
	Protected _Obra_MovFObra As String
	Protected _NumCapRH_MovFObra As Integer
	Protected _NumMovFunc_MovFObra As Integer
	Protected _SemanaMov_MovFObra As Byte
	Protected _TipoMov_MovFObra As Byte
	Protected _Qtde_MovFObra As Double
	Protected _Valor_MovFObra As Double
	Protected _UsrAlt_MovFObra As String
	''' <summary>
	''' Kept as Nullable so the field can be empty, but the public property exposes it as a plain
	''' Date, so only a subclass can store or test Nothing here.
	''' </summary>
	Protected _DataAlt_MovFObra As Nullable(Of Date)
	Protected _Anexos_MovFObra As Nullable(Of Byte)
	Private _colunas As _MovFuncObra.MovFuncObraColumnNames

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Assigns through the properties rather than the fields, so any subclass override of a setter
	''' also runs here; afterwards both Nullable fields hold values, because a plain Date and a
	''' plain Byte are always passed in.
	''' </summary>
	Public Sub New(Empresa_MovFObra As Short, Obra_MovFObra As String, NumCapRH_MovFObra As Integer, NumMovFunc_MovFObra As Integer, SemanaMov_MovFObra As Byte, TipoMov_MovFObra As Byte, Qtde_MovFObra As Double, Valor_MovFObra As Double, UsrAlt_MovFObra As String, DataAlt_MovFObra As Date, Anexos_MovFObra As Byte)
		MyBase.New()
		Me.Empresa_MovFObra = Empresa_MovFObra
		Me.Obra_MovFObra = Obra_MovFObra
		Me.NumCapRH_MovFObra = NumCapRH_MovFObra
		Me.NumMovFunc_MovFObra = NumMovFunc_MovFObra
		Me.SemanaMov_MovFObra = SemanaMov_MovFObra
		Me.TipoMov_MovFObra = TipoMov_MovFObra
		Me.Qtde_MovFObra = Qtde_MovFObra
		Me.Valor_MovFObra = Valor_MovFObra
		Me.UsrAlt_MovFObra = UsrAlt_MovFObra
		Me.DataAlt_MovFObra = DataAlt_MovFObra
		Me.Anexos_MovFObra = Anexos_MovFObra
	End Sub

	Public Overridable Property Empresa_MovFObra() As Short
		Get
			Return _Empresa_MovFObra
		End Get
		Set(value As Short)
			_Empresa_MovFObra = value
		End Set
	End Property

	Public Overridable Property Obra_MovFObra() As String
		Get
			Return _Obra_MovFObra
		End Get
		Set(value As String)
			_Obra_MovFObra = value
		End Set
	End Property

	Public Overridable Property NumCapRH_MovFObra() As Integer
		Get
			Return _NumCapRH_MovFObra
		End Get
		Set(value As Integer)
			_NumCapRH_MovFObra = value
		End Set
	End Property

	Public Overridable Property NumMovFunc_MovFObra() As Integer
		Get
			Return _NumMovFunc_MovFObra
		End Get
		Set(value As Integer)
			_NumMovFunc_MovFObra = value
		End Set
	End Property

	Public Overridable Property SemanaMov_MovFObra() As Byte
		Get
			Return _SemanaMov_MovFObra
		End Get
		Set(value As Byte)
			_SemanaMov_MovFObra = value
		End Set
	End Property

	Public Overridable Property TipoMov_MovFObra() As Byte
		Get
			Return _TipoMov_MovFObra
		End Get
		Set(value As Byte)
			_TipoMov_MovFObra = value
		End Set
	End Property

	Public Overridable Property Qtde_MovFObra() As Double
		Get
			Return _Qtde_MovFObra
		End Get
		Set(value As Double)
			_Qtde_MovFObra = value
		End Set
	End Property

	Public Overridable Property Valor_MovFObra() As Double
		Get
			Return _Valor_MovFObra
		End Get
		Set(value As Double)
			_Valor_MovFObra = value
		End Set
	End Property

	Public Overridable Property UsrAlt_MovFObra() As String
		Get
			Return _UsrAlt_MovFObra
		End Get
		Set(value As String)
			_UsrAlt_MovFObra = value
		End Set
	End Property

	''' <summary>
	''' Reading .Value on an empty Nullable throws InvalidOperationException, so after the empty
	''' constructor this getter fails until the setter or a subclass has stored a date;
	''' Anexos_MovFObra below behaves the same way.
	''' </summary>
	Public Overridable Property DataAlt_MovFObra() As Date
		Get
			Return _DataAlt_MovFObra.Value
		End Get
		Set(value As Date)
			_DataAlt_MovFObra = value
		End Set
	End Property

	Public Overridable Property Anexos_MovFObra() As Byte
		Get
			Return _Anexos_MovFObra.Value
		End Get
		Set(value As Byte)
			_Anexos_MovFObra = value
		End Set
	End Property

	Public Function ColumnNames() As _MovFuncObra.MovFuncObraColumnNames
		If _colunas Is Nothing Then
			_colunas = New _MovFuncObra.MovFuncObraColumnNames
		End If
		Return _colunas
	End Function
 End Class
