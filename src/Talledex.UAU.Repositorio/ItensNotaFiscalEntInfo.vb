Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM with an AutoDual class interface built from its public members. Adding, removing
''' or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class ItensNotaFiscalEntInfo
	Inherits Info
	
#Region " Fields "
	
	''' <summary>
	''' Guarda o campo EmpresaNfe_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _EmpresaNfe_infe As Int16
	
	''' <summary>
	''' Guarda o campo Item_Infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Item_Infe As Int16
	
	''' <summary>
	''' Guarda o campo Valor_Infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Valor_Infe As Nullable(Of Double)
	
	''' <summary>
	''' Guarda o campo Num_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Num_infe As Int32
	
	''' <summary>
	''' Guarda o campo NumServ_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NumServ_infe As String
	
	''' <summary>
	''' Guarda o campo DescrServ_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _DescrServ_infe As String
	
	''' <summary>
	''' Guarda o campo Unid_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Unid_infe As String
	
	''' <summary>
	''' Guarda o campo Qtde_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Qtde_infe As Double
	
	''' <summary>
	''' Guarda o campo ValUnit_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ValUnit_infe As Double
	
	''' <summary>
	''' Guarda o campo CalcImposto_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _CalcImposto_infe As Byte
	
	''' <summary>
	''' Guarda o campo CFOP_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _CFOP_infe As String
	
	''' <summary>
	''' Guarda o campo Tipo_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _Tipo_infe As String
	
	''' <summary>
	''' Guarda o campo NumSTPis_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NumSTPis_infe As Nullable(Of Int32)
	
	''' <summary>
	''' Guarda o campo NumSTCofins_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NumSTCofins_infe As Nullable(Of Int32)
	
	''' <summary>
	''' Guarda o campo ValBasePisCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ValBasePisCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo PorcPisCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _PorcPisCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo ValPisCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ValPisCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo ValBaseCofinsCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ValBaseCofinsCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo PorcCofinsCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _PorcCofinsCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo ValCofinsCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ValCofinsCredito_infe As Double
	
	''' <summary>
	''' Guarda o campo NaturezaCredito_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NaturezaCredito_infe As String
	
	''' <summary>
	''' Guarda o campo STPis_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _STPis_infe As String
	
	''' <summary>
	''' Guarda o campo STCofins_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _STCofins_infe As String
	
	''' <summary>
	''' Guarda o campo NumApi_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NumApi_infe As Nullable(Of Int16)
	
	''' <summary>
	''' Guarda o campo NumMscPlc_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _NumMscPlc_infe As Nullable(Of Int16)
	
	''' <summary>
	''' Guarda o campo AnoPlc_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _AnoPlc_infe As Nullable(Of Int16)
	
	''' <summary>
	''' Guarda o campo ContaPlc_infe da tabela ItensNotaFiscalEnt
	''' </summary>
	Private _ContaPlc_infe As String
	
#End Region
	
#Region " Propriedades Gerais "
	''' <summary>
	''' Leaves every field at its default: numbers read 0 and strings Nothing. The nullable fields
	''' (Valor_Infe, NumSTPis_infe, NumSTCofins_infe, NumApi_infe, NumMscPlc_infe, AnoPlc_infe) hold
	''' no value, and their getters need one.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Takes one value for each of the 27 columns. The nullable columns take plain values, so a
	''' record built here has all of them set, and a missing value cannot be passed. Arguments go by
	''' position and many neighbours share a type, such as the six Doubles for PIS and COFINS
	''' credit, so swapped arguments still compile.
	''' </summary>
	Public Sub New(ByVal EmpresaNfe_infe As Short, ByVal Item_Infe As Short, ByVal Valor_Infe As Double, ByVal Num_infe As Integer, ByVal NumServ_infe As String, ByVal DescrServ_infe As String, ByVal Unid_infe As String, ByVal Qtde_infe As Double, ByVal ValUnit_infe As Double, ByVal CalcImposto_infe As Byte, ByVal CFOP_infe As String, ByVal Tipo_infe As String, ByVal NumSTPis_infe As Integer, ByVal NumSTCofins_infe As Integer, ByVal ValBasePisCredito_infe As Double, ByVal PorcPisCredito_infe As Double, ByVal ValPisCredito_infe As Double, ByVal ValBaseCofinsCredito_infe As Double, ByVal PorcCofinsCredito_infe As Double, ByVal ValCofinsCredito_infe As Double, ByVal NaturezaCredito_infe As String, ByVal STPis_infe As String, ByVal STCofins_infe As String, ByVal NumApi_infe As Short, ByVal NumMscPlc_infe As Short, ByVal AnoPlc_infe As Short, ByVal ContaPlc_infe As String)
		' Base and parameterless constructors run first, then each property setter. A subclass
		' override of a setter therefore runs during construction, before the subclass's own
		' constructor body.
		Me.New
		Me.EmpresaNfe_infe = EmpresaNfe_infe
		Me.Item_Infe = Item_Infe
		Me.Valor_Infe = Valor_Infe
		Me.Num_infe = Num_infe
		Me.NumServ_infe = NumServ_infe
		Me.DescrServ_infe = DescrServ_infe
		Me.Unid_infe = Unid_infe
		Me.Qtde_infe = Qtde_infe
		Me.ValUnit_infe = ValUnit_infe
		Me.CalcImposto_infe = CalcImposto_infe
		Me.CFOP_infe = CFOP_infe
		Me.Tipo_infe = Tipo_infe
		Me.NumSTPis_infe = NumSTPis_infe
		Me.NumSTCofins_infe = NumSTCofins_infe
		Me.ValBasePisCredito_infe = ValBasePisCredito_infe
		Me.PorcPisCredito_infe = PorcPisCredito_infe
		Me.ValPisCredito_infe = ValPisCredito_infe
		Me.ValBaseCofinsCredito_infe = ValBaseCofinsCredito_infe
		Me.PorcCofinsCredito_infe = PorcCofinsCredito_infe
		Me.ValCofinsCredito_infe = ValCofinsCredito_infe
		Me.NaturezaCredito_infe = NaturezaCredito_infe
		Me.STPis_infe = STPis_infe
		Me.STCofins_infe = STCofins_infe
		Me.NumApi_infe = NumApi_infe
		Me.NumMscPlc_infe = NumMscPlc_infe
		Me.AnoPlc_infe = AnoPlc_infe
		Me.ContaPlc_infe = ContaPlc_infe
	End Sub
	
	''' <summary>
	''' Fields here are Private, unlike in ItensMedicaoInfo, so an overriding property must go
	''' through MyBase to read or store the value.
	''' </summary>
	Public Overridable Property EmpresaNfe_infe() As Short
		Get
			Return Me._EmpresaNfe_infe
		End Get
		Set
			Me._EmpresaNfe_infe = value
		End Set
	End Property
	
	Public Overridable Property Item_Infe() As Short
		Get
			Return Me._Item_Infe
		End Get
		Set
			Me._Item_Infe = value
		End Set
	End Property
	
	''' <summary>
	''' The getter converts the nullable field to Double and needs a value. The setter always stores
	''' one, so this property cannot put the column back to no value.
	''' </summary>
	Public Overridable Property Valor_Infe() As Double
		Get
			Return CType(Me._Valor_Infe,Double)
		End Get
		Set
			Me._Valor_Infe = value
		End Set
	End Property
	
	Public Overridable Property Num_infe() As Integer
		Get
			Return Me._Num_infe
		End Get
		Set
			Me._Num_infe = value
		End Set
	End Property
	
	Public Overridable Property NumServ_infe() As String
		Get
			Return Me._NumServ_infe
		End Get
		Set
			Me._NumServ_infe = value
		End Set
	End Property
	
	Public Overridable Property DescrServ_infe() As String
		Get
			Return Me._DescrServ_infe
		End Get
		Set
			Me._DescrServ_infe = value
		End Set
	End Property
	
	Public Overridable Property Unid_infe() As String
		Get
			Return Me._Unid_infe
		End Get
		Set
			Me._Unid_infe = value
		End Set
	End Property
	
	Public Overridable Property Qtde_infe() As Double
		Get
			Return Me._Qtde_infe
		End Get
		Set
			Me._Qtde_infe = value
		End Set
	End Property
	
	Public Overridable Property ValUnit_infe() As Double
		Get
			Return Me._ValUnit_infe
		End Get
		Set
			Me._ValUnit_infe = value
		End Set
	End Property
	
	''' <summary>
	''' Byte column that holds 0 to 255 only. Under Option Strict Off, a wider number passed in is
	''' converted at the call and throws OverflowException outside that range.
	''' </summary>
	Public Overridable Property CalcImposto_infe() As Byte
		Get
			Return Me._CalcImposto_infe
		End Get
		Set
			Me._CalcImposto_infe = value
		End Set
	End Property
	
	Public Overridable Property CFOP_infe() As String
		Get
			Return Me._CFOP_infe
		End Get
		Set
			Me._CFOP_infe = value
		End Set
	End Property
	
	Public Overridable Property Tipo_infe() As String
		Get
			Return Me._Tipo_infe
		End Get
		Set
			Me._Tipo_infe = value
		End Set
	End Property
	
	''' <summary>
	''' Same nullable rule as Valor_Infe, converting to Integer. NumSTCofins_infe follows the same
	''' rule.
	''' </summary>
	Public Overridable Property NumSTPis_infe() As Integer
		Get
			Return CType(Me._NumSTPis_infe,Integer)
		End Get
		Set
			Me._NumSTPis_infe = value
		End Set
	End Property
	
	Public Overridable Property NumSTCofins_infe() As Integer
		Get
			Return CType(Me._NumSTCofins_infe,Integer)
		End Get
		Set
			Me._NumSTCofins_infe = value
		End Set
	End Property
	
	''' <summary>
	''' The PIS and COFINS credit columns are plain Doubles that read 0 when never set. Base,
	''' percentage and value are stored as given; nothing here derives one from the others.
	''' </summary>
	Public Overridable Property ValBasePisCredito_infe() As Double
		Get
			Return Me._ValBasePisCredito_infe
		End Get
		Set
			Me._ValBasePisCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property PorcPisCredito_infe() As Double
		Get
			Return Me._PorcPisCredito_infe
		End Get
		Set
			Me._PorcPisCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property ValPisCredito_infe() As Double
		Get
			Return Me._ValPisCredito_infe
		End Get
		Set
			Me._ValPisCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property ValBaseCofinsCredito_infe() As Double
		Get
			Return Me._ValBaseCofinsCredito_infe
		End Get
		Set
			Me._ValBaseCofinsCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property PorcCofinsCredito_infe() As Double
		Get
			Return Me._PorcCofinsCredito_infe
		End Get
		Set
			Me._PorcCofinsCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property ValCofinsCredito_infe() As Double
		Get
			Return Me._ValCofinsCredito_infe
		End Get
		Set
			Me._ValCofinsCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property NaturezaCredito_infe() As String
		Get
			Return Me._NaturezaCredito_infe
		End Get
		Set
			Me._NaturezaCredito_infe = value
		End Set
	End Property
	
	Public Overridable Property STPis_infe() As String
		Get
			Return Me._STPis_infe
		End Get
		Set
			Me._STPis_infe = value
		End Set
	End Property
	
	Public Overridable Property STCofins_infe() As String
		Get
			Return Me._STCofins_infe
		End Get
		Set
			Me._STCofins_infe = value
		End Set
	End Property
	
	''' <summary>
	''' Nullable Int16 columns, as are NumMscPlc_infe and AnoPlc_infe: the getter needs a value.
	''' Under Option Strict Off, a wider number passed to the setter is converted at the call and
	''' throws OverflowException outside -32768 to 32767.
	''' </summary>
	Public Overridable Property NumApi_infe() As Short
		Get
			Return CType(Me._NumApi_infe,Short)
		End Get
		Set
			Me._NumApi_infe = value
		End Set
	End Property
	
	Public Overridable Property NumMscPlc_infe() As Short
		Get
			Return CType(Me._NumMscPlc_infe,Short)
		End Get
		Set
			Me._NumMscPlc_infe = value
		End Set
	End Property
	
	Public Overridable Property AnoPlc_infe() As Short
		Get
			Return CType(Me._AnoPlc_infe,Short)
		End Get
		Set
			Me._AnoPlc_infe = value
		End Set
	End Property
	
	Public Overridable Property ContaPlc_infe() As String
		Get
			Return Me._ContaPlc_infe
		End Get
		Set
			Me._ContaPlc_infe = value
		End Set
	End Property
	
#End Region
	
#Region " ColumnNames "
	
	''' <summary>
	''' Define as todas as colunas da tabela ItensNotaFiscalEnt
	''' </summary>
	Public Function ColumnNames() As _ItensNotaFiscalEnt.ItensNotaFiscalEntColumnNames
		
		' Built on the first call and kept on this instance, so every later call returns the same
		' object.
		If _columnNames Is Nothing Then
			_columnNames = New _ItensNotaFiscalEnt.ItensNotaFiscalEntColumnNames
			Return _columnNames
		Else
			Return _columnNames
		End If
		
	End Function
	
#End Region
	
#Region " CampoAutoInc "
	''' <summary>
	''' Cache for ColumnNames. It stays Nothing until the first call.
	''' </summary>
	<System.Runtime.CompilerServices.SpecialName()> _
	Private _columnNames As _ItensNotaFiscalEnt.ItensNotaFiscalEntColumnNames
#End Region
	
End Class
