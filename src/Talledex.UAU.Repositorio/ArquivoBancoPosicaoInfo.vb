' Holds seven values behind overridable properties, as a class derived from Info: three strings
' and four Int16 numbers. The full constructor passes each argument through its setter, and the
' empty constructor leaves the numbers at zero and the strings at Nothing. ColumnNames builds its
' column-names object on the first call and returns the same one afterwards.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ArquivoBancoPosicaoInfo
   Inherits Info
   
   ''' <summary>
   ''' Int16 fields hold -32768 to 32767, and no narrower range is enforced here.
   ''' </summary>
   Private _Id_abp As Int16 
   Private _Banco_abp As Int16 
   Private _DescricaoCampo_abp As String 
   Private _Registro_abp As String 
   Private _Segmento_abp As String 
   ''' <summary>
   ''' PosicaoInicial_abp and Tamanho_abp are independent values, and the class derives nothing from
   ''' them: setting 10 and 5 stores 10 and 5, and no end position is computed or checked.
   ''' </summary>
   Private _PosicaoInicial_abp As Int16 
   Private _Tamanho_abp As Int16 
   
   Public Sub New()
   End Sub
   ''' <summary>
   ''' Assigns through the overridable properties, so any subclass setter logic applies to
   ''' constructed objects too.
   ''' </summary>
   Public Sub New(ByVal Id_abp As Int16, ByVal Banco_abp As Int16, ByVal DescricaoCampo_abp As String, ByVal Registro_abp As String, ByVal Segmento_abp As String, ByVal PosicaoInicial_abp As Int16, ByVal Tamanho_abp As Int16)
      Me.Id_abp = Id_abp
      Me.Banco_abp = Banco_abp
      Me.DescricaoCampo_abp = DescricaoCampo_abp
      Me.Registro_abp = Registro_abp
      Me.Segmento_abp = Segmento_abp
      Me.PosicaoInicial_abp = PosicaoInicial_abp
      Me.Tamanho_abp = Tamanho_abp
   End Sub
    
   Public Overridable Property Id_abp() As Int16
      Get
         Return _Id_abp
      End Get
      Set(ByVal Value As Int16)
         _Id_abp = Value
      End Set
   End Property
   
   Public Overridable Property Banco_abp() As Int16
      Get
         Return _Banco_abp
      End Get
      Set(ByVal Value As Int16)
         _Banco_abp = Value
      End Set
   End Property
   
   Public Overridable Property DescricaoCampo_abp() As String
      Get
         Return _DescricaoCampo_abp
      End Get
      Set(ByVal Value As String)
         _DescricaoCampo_abp = Value
      End Set
   End Property
   
   Public Overridable Property Registro_abp() As String
      Get
         Return _Registro_abp
      End Get
      Set(ByVal Value As String)
         _Registro_abp = Value
      End Set
   End Property
   
   Public Overridable Property Segmento_abp() As String
      Get
         Return _Segmento_abp
      End Get
      Set(ByVal Value As String)
         _Segmento_abp = Value
      End Set
   End Property
   
   Public Overridable Property PosicaoInicial_abp() As Int16
      Get
         Return _PosicaoInicial_abp
      End Get
      Set(ByVal Value As Int16)
         _PosicaoInicial_abp = Value
      End Set
   End Property
   
   Public Overridable Property Tamanho_abp() As Int16
      Get
         Return _Tamanho_abp
      End Get
      Set(ByVal Value As Int16)
         _Tamanho_abp = Value
      End Set
   End Property
   
   Private _columnNames As _ArquivoBancoPosicao.ArquivoBancoPosicaoColumnNames
   
	Public Function ColumnNames() As _ArquivoBancoPosicao.ArquivoBancoPosicaoColumnNames
		If _columnNames Is Nothing Then
			' Built only when the field is still Nothing, which makes later calls return the same
			' cached object.
			_columnNames = New _ArquivoBancoPosicao.ArquivoBancoPosicaoColumnNames()
		End If
		Return _columnNames
	End Function

End Class
