' Represents one row of the MensBoleto table as typed properties over private fields, derived from
' Info. ComPerson_mbl is the one column kept internally as Nullable(Of Byte) while exposed as
' Byte; the rest are plain values or Strings. Objects are filled either through the full
' constructor, which uses the property setters, or property by property after the empty one.
' ColumnNames returns a column-name object cached per instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto MensBoleto representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MensBoletoInfo
  Inherits Info

  #Region "Declarações"
    Private _Empresa_mbl As Short
    Private _Banco_mbl As Short
    Private _Mensagem_mbl As String
    ''' <summary>
    ''' Empty after the parameterless constructor. The Byte-typed property can set it but never
    ''' clear it.
    ''' </summary>
    Private _ComPerson_mbl As Nullable(Of Byte)
    Private _NumMens_mbl As Byte
    Private _Padrao_mbl As Byte
    Private _Tipo_mbl As Byte
  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' Numeric fields start at 0, Mensagem_mbl at Nothing, and ComPerson_mbl without a value.
  ''' </summary>
  Public Sub New()

  End Sub

  Public Sub New(ByVal Empresa_mbl As Short, ByVal Banco_mbl As Short, ByVal Mensagem_mbl As String, ByVal ComPerson_mbl As Byte, ByVal NumMens_mbl As Byte, ByVal Padrao_mbl As Byte, ByVal Tipo_mbl As Byte)
    Me.Empresa_mbl = Empresa_mbl
    Me.Banco_mbl = Banco_mbl
    Me.Mensagem_mbl = Mensagem_mbl
    Me.ComPerson_mbl = ComPerson_mbl
    Me.NumMens_mbl = NumMens_mbl
    Me.Padrao_mbl = Padrao_mbl
    Me.Tipo_mbl = Tipo_mbl
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property Empresa_mbl() As Short
      Get
        Return _Empresa_mbl
      End Get
      Set(ByVal Value As Short)
        _Empresa_mbl = Value
      End Set
    End Property

    Public Overridable Property Banco_mbl() As Short
      Get
        Return _Banco_mbl
      End Get
      Set(ByVal Value As Short)
        _Banco_mbl = Value
      End Set
    End Property

    Public Overridable Property Mensagem_mbl() As String
      Get
        Return _Mensagem_mbl
      End Get
      Set(ByVal Value As String)
        _Mensagem_mbl = Value
      End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Byte) to Byte, so reading before any assignment raises
    ''' InvalidOperationException rather than returning 0.
    ''' </summary>
    Public Overridable Property ComPerson_mbl() As Byte
      Get
        Return _ComPerson_mbl
      End Get
      Set(ByVal Value As Byte)
        _ComPerson_mbl = Value
      End Set
    End Property

    Public Overridable Property NumMens_mbl() As Byte
      Get
        Return _NumMens_mbl
      End Get
      Set(ByVal Value As Byte)
        _NumMens_mbl = Value
      End Set
    End Property

    Public Overridable Property Padrao_mbl() As Byte
      Get
        Return _Padrao_mbl
      End Get
      Set(ByVal Value As Byte)
        _Padrao_mbl = Value
      End Set
    End Property

    Public Overridable Property Tipo_mbl() As Byte
      Get
        Return _Tipo_mbl
      End Get
      Set(ByVal Value As Byte)
        _Tipo_mbl = Value
      End Set
    End Property


#End Region


#Region "Nome das Colunas"

  Private _NomesColunas As _MensBoleto.MensBoletoColumnNames
  ''' <summary>
  ''' Creates the column-name object on the first call and returns that same instance afterwards.
  ''' </summary>
  Public Function ColumnNames() As _MensBoleto.MensBoletoColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _MensBoleto.MensBoletoColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function


#End Region


End Class
