Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL

''' <summary>
''' Exposed to COM with an AutoDual class interface built from its public members. Adding, removing
''' or reordering public members changes the interface that COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class ItensNotaFiscalEntProdutoDifICMSInfo
	Inherits Info
	
#Region " Fields "
	
	''' <summary>
	''' Guarda o campo Empresa_infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _Empresa_infep As Int16
	
	''' <summary>
	''' Guarda o campo NumNfe_infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _NumNfe_infep As Int32
	
	''' <summary>
	''' Guarda o campo Num_infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _Num_infep As Int32
	
	''' <summary>
	''' Guarda o campo ValContabil_infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _ValContabil_infep As Double
	
	''' <summary>
	''' Guarda o campo PorcDiferencaICMS_Infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _PorcDiferencaICMS_Infep As Double
	
	''' <summary>
	''' Guarda o campo ValDiferencaICMS_infep da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Private _ValDiferencaICMS_infep As Double
	
#End Region
	
#Region " Propriedades Gerais "
	''' <summary>
	''' All six columns are plain values, so a record built here reads 0 for every number, and no
	''' getter can fail on a missing value.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Arguments go by position and the last three are all Double, so swapping the accounting
	''' value, the percentage or the difference still compiles.
	''' </summary>
	Public Sub New(ByVal Empresa_infep As Short, ByVal NumNfe_infep As Integer, ByVal Num_infep As Integer, ByVal ValContabil_infep As Double, ByVal PorcDiferencaICMS_Infep As Double, ByVal ValDiferencaICMS_infep As Double)
		Me.New
		Me.Empresa_infep = Empresa_infep
		Me.NumNfe_infep = NumNfe_infep
		Me.Num_infep = Num_infep
		Me.ValContabil_infep = ValContabil_infep
		Me.PorcDiferencaICMS_Infep = PorcDiferencaICMS_Infep
		Me.ValDiferencaICMS_infep = ValDiferencaICMS_infep
	End Sub
	
	Public Overridable Property Empresa_infep() As Short
		Get
			Return Me._Empresa_infep
		End Get
		Set
			Me._Empresa_infep = value
		End Set
	End Property
	
	Public Overridable Property NumNfe_infep() As Integer
		Get
			Return Me._NumNfe_infep
		End Get
		Set
			Me._NumNfe_infep = value
		End Set
	End Property
	
	Public Overridable Property Num_infep() As Integer
		Get
			Return Me._Num_infep
		End Get
		Set
			Me._Num_infep = value
		End Set
	End Property
	
	Public Overridable Property ValContabil_infep() As Double
		Get
			Return Me._ValContabil_infep
		End Get
		Set
			Me._ValContabil_infep = value
		End Set
	End Property
	
	Public Overridable Property PorcDiferencaICMS_Infep() As Double
		Get
			Return Me._PorcDiferencaICMS_Infep
		End Get
		Set
			Me._PorcDiferencaICMS_Infep = value
		End Set
	End Property
	
	''' <summary>
	''' Stored as given. Nothing here derives it from ValContabil_infep and PorcDiferencaICMS_Infep.
	''' </summary>
	Public Overridable Property ValDiferencaICMS_infep() As Double
		Get
			Return Me._ValDiferencaICMS_infep
		End Get
		Set
			Me._ValDiferencaICMS_infep = value
		End Set
	End Property
	
#End Region
	
#Region " ColumnNames "
	
	''' <summary>
	''' Define as todas as colunas da tabela ItensNotaFiscalEntProdutoDifICMS
	''' </summary>
	Public Function ColumnNames() As _ItensNotaFiscalEntProdutoDifICMS.ItensNotaFiscalEntProdutoDifICMSColumnNames
		
		' Built on the first call and kept on this instance, so every later call returns the same
		' object.
		If _columnNames Is Nothing Then
			_columnNames = New _ItensNotaFiscalEntProdutoDifICMS.ItensNotaFiscalEntProdutoDifICMSColumnNames
			Return _columnNames
		Else
			Return _columnNames
		End If
		
	End Function
	
#End Region
	
#Region " CampoAutoInc "
	<System.Runtime.CompilerServices.SpecialName()> _
	Private _columnNames As _ItensNotaFiscalEntProdutoDifICMS.ItensNotaFiscalEntProdutoDifICMSColumnNames
#End Region
	
End Class
