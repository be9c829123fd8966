' Represents one row of the MensagemPadraoBoletoOff table: four numeric columns, two Short and two
' Byte, held as typed properties over private fields on top of Info. Objects are filled through
' the four-argument constructor or property by property. ColumnNames gives a lazily built
' column-name object cached per instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto MensagemPadraoBoletoOff representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MensagemPadraoBoletoOffInfo
  Inherits Info

  #Region "Declarações"
    ''' <summary>
    ''' Short columns hold -32768 to 32767 and Byte columns 0 to 255. All four start at 0 after the
    ''' parameterless constructor.
    ''' </summary>
    Private _EmpresaMbl_mpbo As Short
    Private _BancoMbl_mpbo As Short
    Private _TipoMbl_mpbo As Byte
    Private _NumMensMbl_mpbo As Byte
  #End Region


  #Region "Construtores"

  Public Sub New()

  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties in the same order as the parameters, so derived
  ''' overrides run during construction.
  ''' </summary>
  Public Sub New(ByVal EmpresaMbl_mpbo As Short, ByVal BancoMbl_mpbo As Short, ByVal TipoMbl_mpbo As Byte, ByVal NumMensMbl_mpbo As Byte)
    Me.EmpresaMbl_mpbo = EmpresaMbl_mpbo
    Me.BancoMbl_mpbo = BancoMbl_mpbo
    Me.TipoMbl_mpbo = TipoMbl_mpbo
    Me.NumMensMbl_mpbo = NumMensMbl_mpbo
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property EmpresaMbl_mpbo() As Short
      Get
        Return _EmpresaMbl_mpbo
      End Get
      Set(ByVal Value As Short)
        _EmpresaMbl_mpbo = Value
      End Set
    End Property

    Public Overridable Property BancoMbl_mpbo() As Short
      Get
        Return _BancoMbl_mpbo
      End Get
      Set(ByVal Value As Short)
        _BancoMbl_mpbo = Value
      End Set
    End Property

    Public Overridable Property TipoMbl_mpbo() As Byte
      Get
        Return _TipoMbl_mpbo
      End Get
      Set(ByVal Value As Byte)
        _TipoMbl_mpbo = Value
      End Set
    End Property

    Public Overridable Property NumMensMbl_mpbo() As Byte
      Get
        Return _NumMensMbl_mpbo
      End Get
      Set(ByVal Value As Byte)
        _NumMensMbl_mpbo = Value
      End Set
    End Property


#End Region


#Region "Nome das Colunas"

  Private _NomesColunas As _MensagemPadraoBoletoOff.MensagemPadraoBoletoOffColumnNames
  ''' <summary>
  ''' The first call creates the column-name object and stores it, and later calls on the same
  ''' instance return it unchanged.
  ''' </summary>
  Public Function ColumnNames() As _MensagemPadraoBoletoOff.MensagemPadraoBoletoOffColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _MensagemPadraoBoletoOff.MensagemPadraoBoletoOffColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function


#End Region


End Class
