' Holds one row of the MensBoletoDetalhe table as typed properties over private fields, on top of
' Info. Every column is stored as a non-nullable value type or a String, so an object made with
' the empty constructor reads as zeros and Nothing until filled. The full constructor fills all
' seven columns through the property setters. ColumnNames supplies a column-name object created
' once per instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto MensBoletoDetalhe representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MensBoletoDetalheInfo
  Inherits Info

  #Region "Declarações"
    ''' <summary>
    ''' Short fields hold -32768 to 32767 and Byte fields 0 to 255. A wider value outside those
    ''' ranges, such as an Integer 300 passed to a Byte property, raises OverflowException when VB
    ''' narrows it.
    ''' </summary>
    Private _Empresa_mbd As Short
    Private _Banco_mbd As Short
    Private _TipoMbl_mbd As Byte
    Private _NumMensMbl_mbd As Byte
    Private _Num_mbd As Byte
    Private _Mensagem_mbd As String
    Private _CampoValor_mbd As String
  #End Region


  #Region "Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Arguments go through the Overridable setters in declaration order, so a derived override runs
  ''' for each one during construction.
  ''' </summary>
  Public Sub New(ByVal Empresa_mbd As Short, ByVal Banco_mbd As Short, ByVal TipoMbl_mbd As Byte, ByVal NumMensMbl_mbd As Byte, ByVal Num_mbd As Byte, ByVal Mensagem_mbd As String, ByVal CampoValor_mbd As String)
    Me.Empresa_mbd = Empresa_mbd
    Me.Banco_mbd = Banco_mbd
    Me.TipoMbl_mbd = TipoMbl_mbd
    Me.NumMensMbl_mbd = NumMensMbl_mbd
    Me.Num_mbd = Num_mbd
    Me.Mensagem_mbd = Mensagem_mbd
    Me.CampoValor_mbd = CampoValor_mbd
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property Empresa_mbd() As Short
      Get
        Return _Empresa_mbd
      End Get
      Set(ByVal Value As Short)
        _Empresa_mbd = Value
      End Set
    End Property

    Public Overridable Property Banco_mbd() As Short
      Get
        Return _Banco_mbd
      End Get
      Set(ByVal Value As Short)
        _Banco_mbd = Value
      End Set
    End Property

    Public Overridable Property TipoMbl_mbd() As Byte
      Get
        Return _TipoMbl_mbd
      End Get
      Set(ByVal Value As Byte)
        _TipoMbl_mbd = Value
      End Set
    End Property

    Public Overridable Property NumMensMbl_mbd() As Byte
      Get
        Return _NumMensMbl_mbd
      End Get
      Set(ByVal Value As Byte)
        _NumMensMbl_mbd = Value
      End Set
    End Property

    Public Overridable Property Num_mbd() As Byte
      Get
        Return _Num_mbd
      End Get
      Set(ByVal Value As Byte)
        _Num_mbd = Value
      End Set
    End Property

    Public Overridable Property Mensagem_mbd() As String
      Get
        Return _Mensagem_mbd
      End Get
      Set(ByVal Value As String)
        _Mensagem_mbd = Value
      End Set
    End Property

    Public Overridable Property CampoValor_mbd() As String
      Get
        Return _CampoValor_mbd
      End Get
      Set(ByVal Value As String)
        _CampoValor_mbd = Value
      End Set
    End Property


#End Region


#Region "Nome das Colunas"

  Private _NomesColunas As _MensBoletoDetalhe.MensBoletoDetalheColumnNames
  ''' <summary>
  ''' Lazy, per-instance cache of the column-name object. The first call creates it, and later calls
  ''' return the same reference.
  ''' </summary>
  Public Function ColumnNames() As _MensBoletoDetalhe.MensBoletoDetalheColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _MensBoletoDetalhe.MensBoletoDetalheColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function


#End Region


End Class
