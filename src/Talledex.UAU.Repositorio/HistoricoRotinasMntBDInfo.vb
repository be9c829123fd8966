' Holds four values of one record (an integer, a string and two bytes) in overridable properties
' backed by private fields, and exposes them to COM through a generated dual interface. Values
' come in through the full constructor or the setters, and ColumnNames hands out one column-names
' object per instance, built on first request.
Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a dual class interface, so COM clients can reach the public members
''' both late-bound and early-bound.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public class HistoricoRotinasMntBDInfo: Inherits Info
   Private _NumHvbd_hrmb as  integer
   Private _NomeManutencao_hrmb as  string
   Private _StatusExecucao_hrmb as  Byte
   Private _QuebraCompatibilidade_hrmb as  Byte
   ''' <summary>
   ''' Leaves every field at its default: 0 for the integer and both bytes, and Nothing for the
   ''' string.
   ''' </summary>
   public Sub New
   End Sub

   public Sub New( _
NumHvbd_hrmb as   integer, _
NomeManutencao_hrmb as   string, _
StatusExecucao_hrmb as   Byte, _
QuebraCompatibilidade_hrmb as   Byte _
)
' Assigning through the properties rather than the fields means that a subclass overriding a
' setter already sees these calls during construction.
Me.NumHvbd_hrmb  =  NumHvbd_hrmb
Me.NomeManutencao_hrmb  =  NomeManutencao_hrmb
Me.StatusExecucao_hrmb  =  StatusExecucao_hrmb
Me.QuebraCompatibilidade_hrmb  =  QuebraCompatibilidade_hrmb
   End Sub

   Public Overridable Property NumHvbd_hrmb as Integer
      Set 
         _NumHvbd_hrmb = value
      End Set
      Get
         Return _NumHvbd_hrmb
      End Get
   End Property

   Public Overridable Property NomeManutencao_hrmb as String
      Set 
         _NomeManutencao_hrmb = value
      End Set
      Get
         Return _NomeManutencao_hrmb
      End Get
   End Property

   ''' <summary>
   ''' As a Byte, this holds only 0 through 255.
   ''' </summary>
   Public Overridable Property StatusExecucao_hrmb as Byte
      Set 
         _StatusExecucao_hrmb = value
      End Set
      Get
         Return _StatusExecucao_hrmb
      End Get
   End Property

   Public Overridable Property QuebraCompatibilidade_hrmb as Byte
      Set 
         _QuebraCompatibilidade_hrmb = value
      End Set
      Get
         Return _QuebraCompatibilidade_hrmb
      End Get
   End Property

    Private _columnNames As _HistoricoRotinasMntBD.HistoricoRotinasMntBDColumnNames
    Public Function ColumnNames() As _HistoricoRotinasMntBD.HistoricoRotinasMntBDColumnNames
       ' Built on the first call and then kept, so every later call on the same instance returns
       ' that same object.
       If _columnNames Is Nothing then
             _columnNames = New _HistoricoRotinasMntBD.HistoricoRotinasMntBDColumnNames
       End If
       Return _columnNames
    End Function

End Class
