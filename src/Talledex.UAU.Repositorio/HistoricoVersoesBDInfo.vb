' Holds eleven values of one record (a number, a date, seven strings and two bytes) in overridable
' properties over private fields, and exposes them to COM through a generated dual interface. A
' caller either passes all eleven to the full constructor or starts empty and sets the properties
' one by one. ColumnNames is separate from the data: it lazily creates one column-names object per
' instance and returns that same object on every call.
Imports System
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual makes COM build a dual interface from the public members, so both dispatch and vtable
''' callers can use them.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public class HistoricoVersoesBDInfo: Inherits Info
   Private _Num_hvbd as  integer
   Private _DataAtualizacao_hvbd as  dateTime
   Private _Modulo_hvbd as  string
   Private _VersaoMod_hvbd as  string
   Private _Computador_hvbd as  string
   Private _VersaoBD_hvbd as  string
   Private _UsuarioUAU_hvbd as  string
   Private _UsuarioAD_hvbd as  string
   Private _VersaoUAU_hvbd as  string
   ''' <summary>
   ''' This field and the last one use the suffix _hvdb, not _hvbd, so any code that refers to
   ''' members by name must use these exact spellings.
   ''' </summary>
   Private _FlagCompativel_hvdb as  Byte
   Private _StatusExecucao_hvdb as  Byte
   ''' <summary>
   ''' Starts with every number and byte at 0 and every string at Nothing.
   ''' </summary>
   public Sub New
   End Sub

   public Sub New( _
Num_hvbd as   integer, _
DataAtualizacao_hvbd as   dateTime, _
Modulo_hvbd as   string, _
VersaoMod_hvbd as   string, _
Computador_hvbd as   string, _
VersaoBD_hvbd as   string, _
UsuarioUAU_hvbd as   string, _
UsuarioAD_hvbd as   string, _
VersaoUAU_hvbd as   string, _
FlagCompativel_hvdb as   Byte, _
StatusExecucao_hvdb as   Byte _
)
' Each assignment goes through the overridable property, so a subclass setter runs here as well,
' in the order the parameters are listed.
Me.Num_hvbd  =  Num_hvbd
Me.DataAtualizacao_hvbd  =  DataAtualizacao_hvbd
Me.Modulo_hvbd  =  Modulo_hvbd
Me.VersaoMod_hvbd  =  VersaoMod_hvbd
Me.Computador_hvbd  =  Computador_hvbd
Me.VersaoBD_hvbd  =  VersaoBD_hvbd
Me.UsuarioUAU_hvbd  =  UsuarioUAU_hvbd
Me.UsuarioAD_hvbd  =  UsuarioAD_hvbd
Me.VersaoUAU_hvbd  =  VersaoUAU_hvbd
Me.FlagCompativel_hvdb  =  FlagCompativel_hvdb
Me.StatusExecucao_hvdb  =  StatusExecucao_hvdb
   End Sub

   Public Overridable Property Num_hvbd as Integer
      Set 
         _Num_hvbd = value
      End Set
      Get
         Return _Num_hvbd
      End Get
   End Property

   ''' <summary>
   ''' DateTime is a value type, so this is never Nothing; if it is never set, it reads as
   ''' DateTime.MinValue, which is midnight on 1 January of year 1.
   ''' </summary>
   Public Overridable Property DataAtualizacao_hvbd as DateTime
      Set 
         _DataAtualizacao_hvbd = value
      End Set
      Get
         Return _DataAtualizacao_hvbd
      End Get
   End Property

   Public Overridable Property Modulo_hvbd as String
      Set 
         _Modulo_hvbd = value
      End Set
      Get
         Return _Modulo_hvbd
      End Get
   End Property

   Public Overridable Property VersaoMod_hvbd as String
      Set 
         _VersaoMod_hvbd = value
      End Set
      Get
         Return _VersaoMod_hvbd
      End Get
   End Property

   Public Overridable Property Computador_hvbd as String
      Set 
         _Computador_hvbd = value
      End Set
      Get
         Return _Computador_hvbd
      End Get
   End Property

   Public Overridable Property VersaoBD_hvbd as String
      Set 
         _VersaoBD_hvbd = value
      End Set
      Get
         Return _VersaoBD_hvbd
      End Get
   End Property

   Public Overridable Property UsuarioUAU_hvbd as String
      Set 
         _UsuarioUAU_hvbd = value
      End Set
      Get
         Return _UsuarioUAU_hvbd
      End Get
   End Property

   Public Overridable Property UsuarioAD_hvbd as String
      Set 
         _UsuarioAD_hvbd = value
      End Set
      Get
         Return _UsuarioAD_hvbd
      End Get
   End Property

   Public Overridable Property VersaoUAU_hvbd as String
      Set 
         _VersaoUAU_hvbd = value
      End Set
      Get
         Return _VersaoUAU_hvbd
      End Get
   End Property

   ''' <summary>
   ''' Being a Byte, this accepts only 0 through 255.
   ''' </summary>
   Public Overridable Property FlagCompativel_hvdb as Byte
      Set 
         _FlagCompativel_hvdb = value
      End Set
      Get
         Return _FlagCompativel_hvdb
      End Get
   End Property

   ''' <summary>
   ''' Also limited to 0 through 255.
   ''' </summary>
   Public Overridable Property StatusExecucao_hvdb as Byte
      Set 
         _StatusExecucao_hvdb = value
      End Set
      Get
         Return _StatusExecucao_hvdb
      End Get
   End Property

    Private _columnNames As _HistoricoVersoesBD.HistoricoVersoesBDColumnNames
    Public Function ColumnNames() As _HistoricoVersoesBD.HistoricoVersoesBDColumnNames
       ' The object is created only when the cached field is still Nothing, so repeated calls on
       ' one instance do not create new objects, while each new instance builds its own.
       If _columnNames Is Nothing then
             _columnNames = New _HistoricoVersoesBD.HistoricoVersoesBDColumnNames
       End If
       Return _columnNames
    End Function

End Class
