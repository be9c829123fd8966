''' <summary>
''' Holds one row's values as a plain data object derived from Talledex.UAU.DAL.Info, with one
''' private backing field per column and an Overridable property over each. An object starts empty
''' through the parameterless constructor, or filled through the full constructor, which assigns
''' every value through the properties so that any subclass override runs during construction. The
''' two nullable fields are read through .Value, so they must be assigned before they are read.
''' ColumnNames hands out a column-name object that is created on first use and then cached. The
''' AutoDual attribute makes COM generate a dual interface from the public members, so their order
''' and signatures form that interface's layout.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CompInsMatrizInfo
	Inherits Talledex.UAU.DAL.Info
	Private _Empresa_CinsM As Int16
	Private _Obra_CinsM As String
	Private _Item_CInsM As String
	Private _Serv_CInsM As String
	Private _Prod_CInsM As Int32
	Private _Contrato_CInsM As Int32
	Private _Ins_CinsM As String
	Private _Coef_CinsM As Double
	Private _Preco_CInsM As Double
	Private _UsrCad_CinsM As String
	Private _DataCad_CInsM As DateTime
	Private _UsrAlt_CInsM As String
	''' <summary>
	''' Stays Nothing until it is assigned, and until then DataAlt_CInsM throws
	''' InvalidOperationException on read. An object built with the parameterless constructor must
	''' have this set first.
	''' </summary>
	Private _DataAlt_CInsM As Nullable(Of DateTime)
	Private _Anexos_CInsM As Nullable(Of Byte)

	Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Passes every argument through its Overridable property rather than writing the field
	''' directly, so both nullable fields always end up holding a value after this constructor.
	''' </summary>
	Public Sub New(Empresa_CinsM As Short, Obra_CinsM As String, Item_CInsM As String, Serv_CInsM As String, Prod_CInsM As Integer, Contrato_CInsM As Integer, Ins_CinsM As String, Coef_CinsM As Double, Preco_CInsM As Double, UsrCad_CinsM As String, DataCad_CInsM As DateTime, UsrAlt_CInsM As String, DataAlt_CInsM As DateTime, Anexos_CInsM As Byte)
		MyBase.New()
		Me.Empresa_CinsM = Empresa_CinsM
		Me.Obra_CinsM = Obra_CinsM
		Me.Item_CInsM = Item_CInsM
		Me.Serv_CInsM = Serv_CInsM
		Me.Prod_CInsM = Prod_CInsM
		Me.Contrato_CInsM = Contrato_CInsM
		Me.Ins_CinsM = Ins_CinsM
		Me.Coef_CinsM = Coef_CinsM
		Me.Preco_CInsM = Preco_CInsM
		Me.UsrCad_CinsM = UsrCad_CinsM
		Me.DataCad_CInsM = DataCad_CInsM
		Me.UsrAlt_CInsM = UsrAlt_CInsM
		Me.DataAlt_CInsM = DataAlt_CInsM
		Me.Anexos_CInsM = Anexos_CInsM
	End Sub


	Public Overridable Property Empresa_CinsM As Short
		Get
			Return Me._Empresa_CinsM
		End Get
		Set(value As Short)
			Me._Empresa_CinsM = value
		End Set
	End Property

	Public Overridable Property Obra_CinsM As String
		Get
			Return Me._Obra_CinsM
		End Get
		Set(value As String)
			Me._Obra_CinsM = value
		End Set
	End Property

	Public Overridable Property Item_CInsM As String
		Get
			Return Me._Item_CInsM
		End Get
		Set(value As String)
			Me._Item_CInsM = value
		End Set
	End Property

	Public Overridable Property Serv_CInsM As String
		Get
			Return Me._Serv_CInsM
		End Get
		Set(value As String)
			Me._Serv_CInsM = value
		End Set
	End Property

	Public Overridable Property Prod_CInsM As Integer
		Get
			Return Me._Prod_CInsM
		End Get
		Set(value As Integer)
			Me._Prod_CInsM = value
		End Set
	End Property

	Public Overridable Property Contrato_CInsM As Integer
		Get
			Return Me._Contrato_CInsM
		End Get
		Set(value As Integer)
			Me._Contrato_CInsM = value
		End Set
	End Property

	Public Overridable Property Ins_CinsM As String
		Get
			Return Me._Ins_CinsM
		End Get
		Set(value As String)
			Me._Ins_CinsM = value
		End Set
	End Property

	Public Overridable Property Coef_CinsM As Double
		Get
			Return Me._Coef_CinsM
		End Get
		Set(value As Double)
			Me._Coef_CinsM = value
		End Set
	End Property

	Public Overridable Property Preco_CInsM As Double
		Get
			Return Me._Preco_CInsM
		End Get
		Set(value As Double)
			Me._Preco_CInsM = value
		End Set
	End Property

	Public Overridable Property UsrCad_CinsM As String
		Get
			Return Me._UsrCad_CinsM
		End Get
		Set(value As String)
			Me._UsrCad_CinsM = value
		End Set
	End Property

	Public Overridable Property DataCad_CInsM As DateTime
		Get
			Return Me._DataCad_CInsM
		End Get
		Set(value As DateTime)
			Me._DataCad_CInsM = value
		End Set
	End Property

	Public Overridable Property UsrAlt_CInsM As String
		Get
			Return Me._UsrAlt_CInsM
		End Get
		Set(value As String)
			Me._UsrAlt_CInsM = value
		End Set
	End Property

	Public Overridable Property DataAlt_CInsM As DateTime
		Get
			Return Me._DataAlt_CInsM.Value
		End Get
		Set(value As DateTime)
			Me._DataAlt_CInsM = value
		End Set
	End Property

	''' <summary>
	''' Reading before any assignment throws, because the getter unwraps _Anexos_CInsM with .Value.
	''' The setter's implicit widening from Byte to Nullable(Of Byte) means no caller can clear it
	''' back to Nothing through this property.
	''' </summary>
	Public Overridable Property Anexos_CInsM As Byte
		Get
			Return Me._Anexos_CInsM.Value
		End Get
		Set(value As Byte)
			Me._Anexos_CInsM = value
		End Set
	End Property

	Private _Columns As _CompInsMatriz.CompInsMatrizColumnNames

	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance on every
	''' later call, so all callers share one object per row instance.
	''' </summary>
	Public Function ColumnNames() As _CompInsMatriz.CompInsMatrizColumnNames
		If (_Columns Is Nothing) Then
			_Columns = New _CompInsMatriz.CompInsMatrizColumnNames()
		End If
		Return _Columns
	End Function

End Class
