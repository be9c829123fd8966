' Stores one record's values as typed fields exposed through overridable properties. Callers fill
' it either after the empty constructor or through the constructor that takes every value and
' passes each through its property. Strings read as Nothing and the date as DateTime.MinValue
' until assigned, while the single Nullable field, NumHvbd_hista, cannot be read before it is set.
' ColumnNames returns a per-instance column-name object created lazily.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoAtualizacoesInfo
Inherits Info
#Region "Member Variables"
Private _Num_hista As Int32
Private _Objeto_hista As String
Private _TipoAcao_hista As Byte
Private _Versao_hista As String
Private _Computador_hista As String
Private _UsuarioAD_hista As String
Private _UsuarioUAU_hista As String
Private _DataAtualizacao_hista As DateTime
''' <summary>
''' Empty after the default constructor. Because the setter takes a plain Int32, once it is assigned
''' it cannot be returned to the empty state through the property.
''' </summary>
Private _NumHvbd_hista As Nullable(Of Int32)
#End Region
#Region "Constructors"
Sub New()
End Sub
''' <summary>
''' Every argument goes through the matching property, so overrides in a derived class run here as
''' well, and NumHvbd_hista always ends up holding a value.
''' </summary>
Sub New(ByVal Num_hista As Int32, ByVal Objeto_hista As String, ByVal TipoAcao_hista As Byte, ByVal Versao_hista As String, ByVal Computador_hista As String, ByVal UsuarioAD_hista As String, ByVal UsuarioUAU_hista As String, ByVal DataAtualizacao_hista As DateTime, ByVal NumHvbd_hista As Int32)
  Me.Num_hista = Num_hista
  Me.Objeto_hista = Objeto_hista
  Me.TipoAcao_hista = TipoAcao_hista
  Me.Versao_hista = Versao_hista
  Me.Computador_hista = Computador_hista
  Me.UsuarioAD_hista = UsuarioAD_hista
  Me.UsuarioUAU_hista = UsuarioUAU_hista
  Me.DataAtualizacao_hista = DataAtualizacao_hista
  Me.NumHvbd_hista = NumHvbd_hista
End Sub
#End Region
#Region "Campos"
  Public Overridable Property Num_hista() As Int32
    Get 
      Return _Num_hista
    End Get 
    Set(ByVal Value As Int32)
  _Num_hista = Value
    End Set
  End Property
  
  Public Overridable Property Objeto_hista() As String
    Get 
      Return _Objeto_hista
    End Get 
    Set(ByVal Value As String)
  _Objeto_hista = Value
    End Set
  End Property
  
  Public Overridable Property TipoAcao_hista() As Byte
    Get 
      Return _TipoAcao_hista
    End Get 
    Set(ByVal Value As Byte)
  _TipoAcao_hista = Value
    End Set
  End Property
  
  Public Overridable Property Versao_hista() As String
    Get 
      Return _Versao_hista
    End Get 
    Set(ByVal Value As String)
  _Versao_hista = Value
    End Set
  End Property
  
  Public Overridable Property Computador_hista() As String
    Get 
      Return _Computador_hista
    End Get 
    Set(ByVal Value As String)
  _Computador_hista = Value
    End Set
  End Property
  
  Public Overridable Property UsuarioAD_hista() As String
    Get 
      Return _UsuarioAD_hista
    End Get 
    Set(ByVal Value As String)
  _UsuarioAD_hista = Value
    End Set
  End Property
  
  Public Overridable Property UsuarioUAU_hista() As String
    Get 
      Return _UsuarioUAU_hista
    End Get 
    Set(ByVal Value As String)
  _UsuarioUAU_hista = Value
    End Set
  End Property
  
  Public Overridable Property DataAtualizacao_hista() As DateTime
    Get 
      Return _DataAtualizacao_hista
    End Get 
    Set(ByVal Value As DateTime)
  _DataAtualizacao_hista = Value
    End Set
  End Property
  
  Public Overridable Property NumHvbd_hista() As Int32
    Get 
      ' Nullable.Value throws InvalidOperationException when no value was assigned.
      Return _NumHvbd_hista.Value
    End Get 
    Set(ByVal Value As Int32)
  _NumHvbd_hista = Value
    End Set
  End Property
#End Region

#Region "Column Names"
  ''' <summary>
  ''' Creates the column-name object only on the first call; later calls return the same object.
  ''' </summary>
  Public Function ColumnNames() As _HistoricoAtualizacoes.HistoricoAtualizacoesColumnNames
    If (_columnNames Is Nothing) Then _columnNames = New _HistoricoAtualizacoes.HistoricoAtualizacoesColumnNames()
    Return _columnNames
  End Function
  Private _columnNames As _HistoricoAtualizacoes.HistoricoAtualizacoesColumnNames
#End Region

End Class
