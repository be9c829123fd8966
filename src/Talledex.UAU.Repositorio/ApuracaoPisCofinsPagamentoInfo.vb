' Holds six values behind overridable properties, as a class derived from Info: two Int16 values,
' a DateTime, a Byte, a string and an Int32. The full constructor fills them all through the
' setters, while the empty one leaves zeros, DateTime.MinValue and Nothing in place. ColumnNames
' returns a per-instance column-names object that is built once on first use.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ApuracaoPisCofinsPagamentoInfo
   Inherits Info
   
   Private _EmpresaApc_apcp As Int16 
   Private _DataApc_apcp As DateTime 
   ''' <summary>
   ''' A Byte holds 0 to 255; no list of allowed values is checked here, so any byte is accepted.
   ''' </summary>
   Private _Tipo_apcp As Byte 
   Private _EmpresaProc_apcp As Int16 
   Private _ObraProc_apcp As String 
   Private _NumProc_apcp As Int32 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Routes every argument through its overridable property, so subclass setters run while the
   ''' object is being built.
   ''' </summary>
   Public Sub New(ByVal EmpresaApc_apcp As Int16, ByVal DataApc_apcp As DateTime, ByVal Tipo_apcp As Byte, ByVal EmpresaProc_apcp As Int16, ByVal ObraProc_apcp As String, ByVal NumProc_apcp As Int32)
      Me.EmpresaApc_apcp = EmpresaApc_apcp
      Me.DataApc_apcp = DataApc_apcp
      Me.Tipo_apcp = Tipo_apcp
      Me.EmpresaProc_apcp = EmpresaProc_apcp
      Me.ObraProc_apcp = ObraProc_apcp
      Me.NumProc_apcp = NumProc_apcp
   End Sub
    
   Public Overridable Property EmpresaApc_apcp() As Int16
      Get
         Return _EmpresaApc_apcp
      End Get
      Set(ByVal Value As Int16)
         _EmpresaApc_apcp = Value
      End Set
   End Property
   
   Public Overridable Property DataApc_apcp() As DateTime
      Get
         Return _DataApc_apcp
      End Get
      Set(ByVal Value As DateTime)
         _DataApc_apcp = Value
      End Set
   End Property
   
   Public Overridable Property Tipo_apcp() As Byte
      Get
         Return _Tipo_apcp
      End Get
      Set(ByVal Value As Byte)
         _Tipo_apcp = Value
      End Set
   End Property
   
   Public Overridable Property EmpresaProc_apcp() As Int16
      Get
         Return _EmpresaProc_apcp
      End Get
      Set(ByVal Value As Int16)
         _EmpresaProc_apcp = Value
      End Set
   End Property
   
   Public Overridable Property ObraProc_apcp() As String
      Get
         Return _ObraProc_apcp
      End Get
      Set(ByVal Value As String)
         _ObraProc_apcp = Value
      End Set
   End Property
   
   Public Overridable Property NumProc_apcp() As Int32
      Get
         Return _NumProc_apcp
      End Get
      Set(ByVal Value As Int32)
         _NumProc_apcp = Value
      End Set
   End Property
   
   Private _columnNames As _ApuracaoPisCofinsPagamento.ApuracaoPisCofinsPagamentoColumnNames
   
	Public Function ColumnNames() As _ApuracaoPisCofinsPagamento.ApuracaoPisCofinsPagamentoColumnNames
		' The object is built only on the first call; later calls skip this branch and return the
		' cached instance.
		If _columnNames Is Nothing Then
			_columnNames = New _ApuracaoPisCofinsPagamento.ApuracaoPisCofinsPagamentoColumnNames()
		End If
		Return _columnNames
	End Function

End Class
