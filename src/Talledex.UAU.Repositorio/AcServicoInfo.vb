' Holds the values of one AcServico record in private fields behind Overridable properties, and
' builds a text key from four of them. Values arrive in one of two ways: all at once through the
' full constructor, which routes each argument through its property setter, or one by one through
' the setters after the parameterless constructor. Several fields are Nullable and their getters
' read .Value, so in the second case those properties must be assigned before they are read.
' Because the class interface is AutoDual, adding, removing or reordering public members changes
' the interface that COM clients bind to.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

''' <summary>
''' A class representation of the AcServico table.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcServicoInfo
	Inherits Info

	Private _Empresa_acs As Short
	Private _Obra_acs As String
	Private _Item_acs As String
	Private _Mes_acs As Date
	Private _Serv_acs As String
	Private _Prod_acs As Integer
	Private _Contrato_acs As Integer
	Private _Data_acs As Date
	''' <summary>
	''' This field and the other Nullable fields start empty. While a field is empty, its property
	''' getter throws InvalidOperationException. The Double-typed setter can only store a present
	''' value, so no property can make a field empty again.
	''' </summary>
	Private _Qtde_acs As Nullable(Of Double)
	Private _Quem_acs As String
	Private _Num_acs As Integer
	Private _Anexos_acs As Nullable(Of Byte)
	Private _ContratoServ_acs As Nullable(Of Integer)
	Private _CodAcExeCont_acs As Nullable(Of Integer)
	Private _NumLotProd_acs As Nullable(Of Integer)
	Private _NumPer_acs As Nullable(Of Integer)
	Private _Retrabalho_acs As Boolean
	Private _CodExternoInteg_acs As String
	''' <summary>
	''' Holds Nothing until ColumnNames is first called, then the one object that every later call
	''' on this instance returns.
	''' </summary>
	Private _TypedColumnNames As _AcServico.AcServicoColumnNames

	''' <summary>
	''' Every field keeps its type default: Nothing for strings, zero for numbers, False for
	''' Retrabalho_acs, Date.MinValue for Mes_acs and Data_acs, and empty for the Nullable fields.
	''' </summary>
	Public Sub New()

		MyBase.New()
	End Sub
	
	''' <summary>
	''' Every parameter is non-Nullable, so each Nullable field holds a value once this constructor
	''' returns. Prod_acs and Contrato_acs are adjacent Integers, and Mes_acs and Data_acs are both
	''' Dates, so swapped arguments still compile.
	''' </summary>
	Public Sub New(
					ByVal Empresa_acs As Short, 
					ByVal Obra_acs As String, 
					ByVal Item_acs As String, 
					ByVal Mes_acs As Date, 
					ByVal Serv_acs As String, 
					ByVal Prod_acs As Integer, 
					ByVal Contrato_acs As Integer, 
					ByVal Data_acs As Date, 
					ByVal Qtde_acs As Double, 
					ByVal Quem_acs As String, 
					ByVal Num_acs As Integer, 
					ByVal Anexos_acs As Byte, 
					ByVal ContratoServ_acs As Integer, 
					ByVal CodAcExeCont_acs As Integer, 
					ByVal NumLotProd_acs As Integer, 
					ByVal NumPer_acs As Integer, 
					ByVal Retrabalho_acs As Boolean, 
					ByVal CodExternoInteg_acs As String
				)

		MyBase.New()
		
		' Each assignment goes through an Overridable property, so a subclass's setter override
		' runs here, before that subclass's own field initializers and constructor body.
		Me.Empresa_acs = Empresa_acs
		Me.Obra_acs = Obra_acs
		Me.Item_acs = Item_acs
		Me.Mes_acs = Mes_acs
		Me.Serv_acs = Serv_acs
		Me.Prod_acs = Prod_acs
		Me.Contrato_acs = Contrato_acs
		Me.Data_acs = Data_acs
		Me.Qtde_acs = Qtde_acs
		Me.Quem_acs = Quem_acs
		Me.Num_acs = Num_acs
		Me.Anexos_acs = Anexos_acs
		Me.ContratoServ_acs = ContratoServ_acs
		Me.CodAcExeCont_acs = CodAcExeCont_acs
		Me.NumLotProd_acs = NumLotProd_acs
		Me.NumPer_acs = NumPer_acs
		Me.Retrabalho_acs = Retrabalho_acs
		Me.CodExternoInteg_acs = CodExternoInteg_acs
	End Sub

	''' <summary>
	''' Empresa_acs
	''' </summary>
	Public Overridable Property Empresa_acs() As Short
		Get
			Return Me._Empresa_acs
		End Get
		Set(Value As Short)
		
			Me._Empresa_acs = Value
		End Set
	End Property

	''' <summary>
	''' Obra_acs
	''' </summary>
	Public Overridable Property Obra_acs() As String
		Get
			Return Me._Obra_acs
		End Get
		Set(Value As String)
		
			Me._Obra_acs = Value
		End Set
	End Property

	''' <summary>
	''' Item_acs
	''' </summary>
	Public Overridable Property Item_acs() As String
		Get
			Return Me._Item_acs
		End Get
		Set(Value As String)
		
			Me._Item_acs = Value
		End Set
	End Property

	''' <summary>
	''' Mes_acs
	''' </summary>
	Public Overridable Property Mes_acs() As Date
		Get
			Return Me._Mes_acs
		End Get
		Set(Value As Date)
		
			Me._Mes_acs = Value
		End Set
	End Property

	''' <summary>
	''' Serv_acs
	''' </summary>
	Public Overridable Property Serv_acs() As String
		Get
			Return Me._Serv_acs
		End Get
		Set(Value As String)
		
			Me._Serv_acs = Value
		End Set
	End Property

	''' <summary>
	''' Prod_acs
	''' </summary>
	Public Overridable Property Prod_acs() As Integer
		Get
			Return Me._Prod_acs
		End Get
		Set(Value As Integer)
		
			Me._Prod_acs = Value
		End Set
	End Property

	''' <summary>
	''' Contrato_acs
	''' </summary>
	Public Overridable Property Contrato_acs() As Integer
		Get
			Return Me._Contrato_acs
		End Get
		Set(Value As Integer)
		
			Me._Contrato_acs = Value
		End Set
	End Property

	''' <summary>
	''' Data_acs
	''' </summary>
	Public Overridable Property Data_acs() As Date
		Get
			Return Me._Data_acs
		End Get
		Set(Value As Date)
		
			Me._Data_acs = Value
		End Set
	End Property

	''' <summary>
	''' Qtde_acs
	''' </summary>
	Public Overridable Property Qtde_acs() As Double
		Get
			' Throws if nothing was ever assigned, as after the parameterless constructor. This
			' class offers no way to ask whether a value is present.
			Return Me._Qtde_acs.Value
		End Get
		Set(Value As Double)
		
			Me._Qtde_acs = Value
		End Set
	End Property

	''' <summary>
	''' Quem_acs
	''' </summary>
	Public Overridable Property Quem_acs() As String
		Get
			Return Me._Quem_acs
		End Get
		Set(Value As String)
		
			Me._Quem_acs = Value
		End Set
	End Property

	''' <summary>
	''' Num_acs
	''' </summary>
	Public Overridable Property Num_acs() As Integer
		Get
			Return Me._Num_acs
		End Get
		Set(Value As Integer)
		
			Me._Num_acs = Value
		End Set
	End Property

	''' <summary>
	''' Anexos_acs
	''' </summary>
	Public Overridable Property Anexos_acs() As Byte
		Get
			Return Me._Anexos_acs.Value
		End Get
		Set(Value As Byte)
		
			Me._Anexos_acs = Value
		End Set
	End Property

	''' <summary>
	''' ContratoServ_acs
	''' </summary>
	Public Overridable Property ContratoServ_acs() As Integer
		Get
			Return Me._ContratoServ_acs.Value
		End Get
		Set(Value As Integer)
		
			Me._ContratoServ_acs = Value
		End Set
	End Property

	''' <summary>
	''' CodAcExeCont_acs
	''' </summary>
	Public Overridable Property CodAcExeCont_acs() As Integer
		Get
			Return Me._CodAcExeCont_acs.Value
		End Get
		Set(Value As Integer)
		
			Me._CodAcExeCont_acs = Value
		End Set
	End Property

	''' <summary>
	''' NumLotProd_acs
	''' </summary>
	Public Overridable Property NumLotProd_acs() As Integer
		Get
			Return Me._NumLotProd_acs.Value
		End Get
		Set(Value As Integer)
		
			Me._NumLotProd_acs = Value
		End Set
	End Property

	''' <summary>
	''' NumPer_acs
	''' </summary>
	Public Overridable Property NumPer_acs() As Integer
		Get
			Return Me._NumPer_acs.Value
		End Get
		Set(Value As Integer)
		
			Me._NumPer_acs = Value
		End Set
	End Property

	''' <summary>
	''' Retrabalho_acs
	''' </summary>
	Public Overridable Property Retrabalho_acs() As Boolean
		Get
			Return Me._Retrabalho_acs
		End Get
		Set(Value As Boolean)
		
			Me._Retrabalho_acs = Value
		End Set
	End Property

	''' <summary>
	''' CodExternoInteg_acs
	''' </summary>
	Public Overridable Property CodExternoInteg_acs() As String
		Get
			Return Me._CodExternoInteg_acs
		End Get
		Set(Value As String)
		
			Me._CodExternoInteg_acs = Value
		End Set
	End Property

	''' <summary>
	''' Provides strong-typed column names for the AcServico table.
	''' </summary>
	Public Shadows Function ColumnNames() As _AcServico.AcServicoColumnNames
		' Creates the column-names object on first call only. Shadows hides the base member only
		' for callers that hold an AcServicoInfo reference; through an Info reference, the base
		' version runs instead.
		If Me._TypedColumnNames Is Nothing Then Me._TypedColumnNames = New _AcServico.AcServicoColumnNames()
		Return Me._TypedColumnNames
	End Function

    ''' <summary>
    ''' Progress key as produto, contrato, serviço and item run together, in the order the
    ''' callers build it.
    ''' </summary>
    Public Function FormatarChave() As String
        ' Joins the four values with no separator. For example, Prod_acs 12, Contrato_acs 3,
        ' Serv_acs "S1" and Item_acs "01" give "123S101", and Prod_acs 1 with Contrato_acs 23
        ' gives the same text. A Serv_acs or Item_acs that is Nothing adds no characters.
        Return String.Format("{0}{1}{2}{3}", Prod_acs, Contrato_acs, Serv_acs, Item_acs)
    End Function

End Class
