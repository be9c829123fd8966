' Holds two Int32 values and a string behind overridable properties, as a class derived from Info.
' The backing fields are Protected and open to direct subclass access. ColumnNames lazily creates
' one column-names object per instance.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivoCategoriaInfo
   Inherits Info
   
   Protected _Num_arc As Int32 
   Protected _Nome_arc As String 
   ''' <summary>
   ''' A plain Int32 that is not checked against any ArquivoCategoriaGruposInfo.Num_acg, so zero or
   ''' an unmatched number is accepted.
   ''' </summary>
   Protected _NumGru_arc As Int32 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Each value passes through its overridable setter, in parameter order.
   ''' </summary>
   Public Sub New(ByVal Num_arc As Int32, ByVal Nome_arc As String, ByVal NumGru_arc As Int32)
      Me.Num_arc = Num_arc
      Me.Nome_arc = Nome_arc
      Me.NumGru_arc = NumGru_arc
   End Sub
    
   Public Overridable Property Num_arc() As Int32
      Get
         Return _Num_arc
      End Get
      Set(ByVal Value As Int32)
         _Num_arc = Value
      End Set
   End Property
   
   Public Overridable Property Nome_arc() As String
      Get
         Return _Nome_arc
      End Get
      Set(ByVal Value As String)
         _Nome_arc = Value
      End Set
   End Property
   
   Public Overridable Property NumGru_arc() As Int32
      Get
         Return _NumGru_arc
      End Get
      Set(ByVal Value As Int32)
         _NumGru_arc = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivoCategoria.ArquivoCategoriaColumnNames
   
	Public Function ColumnNames() As _ArquivoCategoria.ArquivoCategoriaColumnNames
		If _columnNames Is Nothing Then
			' The object is built on the first call; later calls return the same reference.
			_columnNames = New _ArquivoCategoria.ArquivoCategoriaColumnNames()
		End If
		Return _columnNames
	End Function

End Class
