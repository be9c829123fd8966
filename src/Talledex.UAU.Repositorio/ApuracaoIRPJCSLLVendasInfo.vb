' Holds nine values in private fields behind overridable properties, as a class derived from Info:
' three Int32 values, one Int16, one string and four Double amounts. Callers either use the empty
' constructor and set properties one at a time, or pass all nine values to the full constructor,
' which sends each one through its property setter. ColumnNames hands out a column-names object
' that is built on the first request and then kept for the life of the instance.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a COM class interface from the public members in declaration order, so
''' reordering or inserting properties changes the layout that early-bound COM clients compiled
''' against.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoIRPJCSLLVendasInfo
   Inherits Info
   
   ''' <summary>
   ''' With the empty constructor the numeric fields start at zero and the string at Nothing; no
   ''' field here is required to be nonzero or non-empty.
   ''' </summary>
   Private _Num_aicvd As Int32 
   Private _NumAicv_aicvd As Int32 
   Private _EmpresaVend_aicvd As Int16 
   Private _ValRecOperacional_aicvd As Double 
   Private _ValRecFinanceira_aicvd As Double 
   Private _ObraVend_aicvd As String 
   Private _ValOutrasReceitas_aicvd As Double 
   Private _NumVend_aicvd As Int32 
   Private _ValExclusao_aicvd As Double 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Assigns through the properties rather than the fields, in parameter order, so a subclass that
   ''' overrides a setter sees every value during construction.
   ''' </summary>
   Public Sub New(ByVal Num_aicvd As Int32, ByVal NumAicv_aicvd As Int32, ByVal EmpresaVend_aicvd As Int16, ByVal ValRecOperacional_aicvd As Double, ByVal ValRecFinanceira_aicvd As Double, ByVal ObraVend_aicvd As String, ByVal ValOutrasReceitas_aicvd As Double, ByVal NumVend_aicvd As Int32, ByVal ValExclusao_aicvd As Double)
      Me.Num_aicvd = Num_aicvd
      Me.NumAicv_aicvd = NumAicv_aicvd
      Me.EmpresaVend_aicvd = EmpresaVend_aicvd
      Me.ValRecOperacional_aicvd = ValRecOperacional_aicvd
      Me.ValRecFinanceira_aicvd = ValRecFinanceira_aicvd
      Me.ObraVend_aicvd = ObraVend_aicvd
      Me.ValOutrasReceitas_aicvd = ValOutrasReceitas_aicvd
      Me.NumVend_aicvd = NumVend_aicvd
      Me.ValExclusao_aicvd = ValExclusao_aicvd
   End Sub
    
   Public Overridable Property Num_aicvd() As Int32
      Get
         Return _Num_aicvd
      End Get
      Set(ByVal Value As Int32)
         _Num_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property NumAicv_aicvd() As Int32
      Get
         Return _NumAicv_aicvd
      End Get
      Set(ByVal Value As Int32)
         _NumAicv_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property EmpresaVend_aicvd() As Int16
      Get
         Return _EmpresaVend_aicvd
      End Get
      Set(ByVal Value As Int16)
         _EmpresaVend_aicvd = Value
      End Set
   End Property
   
   ''' <summary>
   ''' The Double amounts are stored exactly as given: no rounding, sign check or range limit
   ''' applies, so negative or fractional values pass through unchanged.
   ''' </summary>
   Public Overridable Property ValRecOperacional_aicvd() As Double
      Get
         Return _ValRecOperacional_aicvd
      End Get
      Set(ByVal Value As Double)
         _ValRecOperacional_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property ValRecFinanceira_aicvd() As Double
      Get
         Return _ValRecFinanceira_aicvd
      End Get
      Set(ByVal Value As Double)
         _ValRecFinanceira_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property ObraVend_aicvd() As String
      Get
         Return _ObraVend_aicvd
      End Get
      Set(ByVal Value As String)
         _ObraVend_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property ValOutrasReceitas_aicvd() As Double
      Get
         Return _ValOutrasReceitas_aicvd
      End Get
      Set(ByVal Value As Double)
         _ValOutrasReceitas_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property NumVend_aicvd() As Int32
      Get
         Return _NumVend_aicvd
      End Get
      Set(ByVal Value As Int32)
         _NumVend_aicvd = Value
      End Set
   End Property
   
   Public Overridable Property ValExclusao_aicvd() As Double
      Get
         Return _ValExclusao_aicvd
      End Get
      Set(ByVal Value As Double)
         _ValExclusao_aicvd = Value
      End Set
   End Property
   
   ''' <summary>
   ''' Stays Nothing until ColumnNames is first called.
   ''' </summary>
   Private _columnNames As _ApuracaoIRPJCSLLVendas.ApuracaoIRPJCSLLVendasColumnNames
   
	Public Function ColumnNames() As _ApuracaoIRPJCSLLVendas.ApuracaoIRPJCSLLVendasColumnNames
		' The first call builds the object, and every later call on the same instance returns that
		' same reference; each new ApuracaoIRPJCSLLVendasInfo gets its own.
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoIRPJCSLLVendas.ApuracaoIRPJCSLLVendasColumnNames()
		End If
		Return _columnNames
	End Function

End Class
