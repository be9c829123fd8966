' Holds seven values behind overridable properties, as a class derived from Info: two Int16
' values, a DateTime, a string and three Doubles. They are filled either property by property
' after the empty constructor, or all at once by the full constructor, which goes through the
' setters. ColumnNames lazily builds one column-names object per instance and reuses it on every
' later call.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoPisCofinsEmpObraInfo
   Inherits Info
   
   Private _EmpresaApc_apceo As Int16 
   ''' <summary>
   ''' A DateTime cannot be Nothing, so an instance made with the empty constructor reports
   ''' DateTime.MinValue here until a date is assigned.
   ''' </summary>
   Private _DataApc_apceo As DateTime 
   Private _EmpresaFilha_apceo As Int16 
   Private _Obra_apceo As String 
   ''' <summary>
   ''' Stored as given; the class does not relate this value to ValPIS_apceo or ValCOFINS_apceo, so
   ''' keeping the three consistent is left to the caller.
   ''' </summary>
   Private _PorcReceita_apceo As Double 
   Private _ValPIS_apceo As Double 
   Private _ValCOFINS_apceo As Double 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Each assignment runs the overridable setter, so a subclass override takes effect during
   ''' construction.
   ''' </summary>
   Public Sub New(ByVal EmpresaApc_apceo As Int16, ByVal DataApc_apceo As DateTime, ByVal EmpresaFilha_apceo As Int16, ByVal Obra_apceo As String, ByVal PorcReceita_apceo As Double, ByVal ValPIS_apceo As Double, ByVal ValCOFINS_apceo As Double)
      Me.EmpresaApc_apceo = EmpresaApc_apceo
      Me.DataApc_apceo = DataApc_apceo
      Me.EmpresaFilha_apceo = EmpresaFilha_apceo
      Me.Obra_apceo = Obra_apceo
      Me.PorcReceita_apceo = PorcReceita_apceo
      Me.ValPIS_apceo = ValPIS_apceo
      Me.ValCOFINS_apceo = ValCOFINS_apceo
   End Sub
    
   Public Overridable Property EmpresaApc_apceo() As Int16
      Get
         Return _EmpresaApc_apceo
      End Get
      Set(ByVal Value As Int16)
         _EmpresaApc_apceo = Value
      End Set
   End Property
   
   Public Overridable Property DataApc_apceo() As DateTime
      Get
         Return _DataApc_apceo
      End Get
      Set(ByVal Value As DateTime)
         _DataApc_apceo = Value
      End Set
   End Property
   
   Public Overridable Property EmpresaFilha_apceo() As Int16
      Get
         Return _EmpresaFilha_apceo
      End Get
      Set(ByVal Value As Int16)
         _EmpresaFilha_apceo = Value
      End Set
   End Property
   
   Public Overridable Property Obra_apceo() As String
      Get
         Return _Obra_apceo
      End Get
      Set(ByVal Value As String)
         _Obra_apceo = Value
      End Set
   End Property
   
   Public Overridable Property PorcReceita_apceo() As Double
      Get
         Return _PorcReceita_apceo
      End Get
      Set(ByVal Value As Double)
         _PorcReceita_apceo = Value
      End Set
   End Property
   
   Public Overridable Property ValPIS_apceo() As Double
      Get
         Return _ValPIS_apceo
      End Get
      Set(ByVal Value As Double)
         _ValPIS_apceo = Value
      End Set
   End Property
   
   Public Overridable Property ValCOFINS_apceo() As Double
      Get
         Return _ValCOFINS_apceo
      End Get
      Set(ByVal Value As Double)
         _ValCOFINS_apceo = Value
      End Set
   End Property
   
   Private _columnNames As _ApuracaoPisCofinsEmpObra.ApuracaoPisCofinsEmpObraColumnNames
   
	Public Function ColumnNames() As _ApuracaoPisCofinsEmpObra.ApuracaoPisCofinsEmpObraColumnNames
		' Created on the first request and cached in _columnNames, so repeated calls return the
		' same object.
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoPisCofinsEmpObra.ApuracaoPisCofinsEmpObraColumnNames()
		End If
		Return _columnNames
	End Function

End Class
