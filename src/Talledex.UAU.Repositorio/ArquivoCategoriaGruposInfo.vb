' Holds an Int32 and a string behind overridable properties, as a class derived from Info, with a
' full constructor and a lazily built ColumnNames object. The backing fields are Protected, so
' subclasses can read or write them directly.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivoCategoriaGruposInfo
   Inherits Info
   
   ''' <summary>
   ''' A subclass writing _Num_acg or _Nome_acg directly skips any overridden setter.
   ''' </summary>
   Protected _Num_acg As Int32 
   Protected _Nome_acg As String 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Uses the properties, so overridden setters run here as well.
   ''' </summary>
   Public Sub New(ByVal Num_acg As Int32, ByVal Nome_acg As String)
      Me.Num_acg = Num_acg
      Me.Nome_acg = Nome_acg
   End Sub
    
   Public Overridable Property Num_acg() As Int32
      Get
         Return _Num_acg
      End Get
      Set(ByVal Value As Int32)
         _Num_acg = Value
      End Set
   End Property
   
   Public Overridable Property Nome_acg() As String
      Get
         Return _Nome_acg
      End Get
      Set(ByVal Value As String)
         _Nome_acg = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivoCategoriaGrupos.ArquivoCategoriaGruposColumnNames
   
	Public Function ColumnNames() As _ArquivoCategoriaGrupos.ArquivoCategoriaGruposColumnNames
		If _columnNames Is Nothing Then
			' Created once on the first request and cached for this instance.
			_columnNames = New _ArquivoCategoriaGrupos.ArquivoCategoriaGruposColumnNames()
		End If
		Return _columnNames
	End Function

End Class
