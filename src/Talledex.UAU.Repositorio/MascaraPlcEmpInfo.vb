' Holds one row of the MascaraPlcEmp table as typed properties over private fields, on top of the
' Info base class. An object is either created empty and filled one property at a time, or filled
' in one step by the full constructor, which sends every value through the property setters. Two
' columns are stored internally as Nullable(Of Byte) but exposed as plain Byte. ColumnNames hands
' out a column-name object that is created on first request and then reused by the same instance.
Imports Talledex.UAU
Imports Talledex.UAU.DAL

  ''' <summary>
''' O objeto MascaraPlcEmp representa uma tabela do database.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class MascaraPlcEmpInfo
  Inherits Info

  #Region "Declarações"
    Private _Num_msc As Short
    Private _Ano_msc As Short
    Private _Mascara_msc As String
    Private _GrupoCliente_msc As String
    Private _GrupoFornecedor_msc As String
    Private _UsrCad_msc As String
    Private _DataCad_msc As Date
    ''' <summary>
    ''' Starts with no value. The public TipoReferencial_msc property both takes and returns Byte,
    ''' so once a value is set, nothing in this class can clear it again.
    ''' </summary>
    Private _TipoReferencial_msc As Nullable(Of Byte)
    Private _Descr_msc As String
    Private _MostrarContaReduzida_msc As Boolean
    Private _NivelContaSPED_msc As Nullable(Of Byte)
  #End Region


  #Region "Construtores"

  ''' <summary>
  ''' Leaves every field at its type default: numbers 0, strings Nothing, the Boolean False, the
  ''' Date at Date.MinValue, and both Nullable fields without a value.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties rather than the fields, so a derived class that
  ''' overrides a setter sees these values during construction, before its own constructor body
  ''' runs. TipoReferencial_msc and NivelContaSPED_msc arrive as Byte, so this path always leaves
  ''' them holding a value.
  ''' </summary>
  Public Sub New(ByVal Num_msc As Short, ByVal Ano_msc As Short, ByVal Mascara_msc As String, ByVal GrupoCliente_msc As String, ByVal GrupoFornecedor_msc As String, ByVal UsrCad_msc As String, ByVal DataCad_msc As Date, ByVal TipoReferencial_msc As Byte, ByVal Descr_msc As String, ByVal MostrarContaReduzida_msc As Boolean, ByVal NivelContaSPED_msc As Byte)
    Me.Num_msc = Num_msc
    Me.Ano_msc = Ano_msc
    Me.Mascara_msc = Mascara_msc
    Me.GrupoCliente_msc = GrupoCliente_msc
    Me.GrupoFornecedor_msc = GrupoFornecedor_msc
    Me.UsrCad_msc = UsrCad_msc
    Me.DataCad_msc = DataCad_msc
    Me.TipoReferencial_msc = TipoReferencial_msc
    Me.Descr_msc = Descr_msc
    Me.MostrarContaReduzida_msc = MostrarContaReduzida_msc
    Me.NivelContaSPED_msc = NivelContaSPED_msc
  End Sub

  #End Region


  #Region "Colunas"

    Public Overridable Property Num_msc() As Short
      Get
        Return _Num_msc
      End Get
      Set(ByVal Value As Short)
        _Num_msc = Value
      End Set
    End Property

    Public Overridable Property Ano_msc() As Short
      Get
        Return _Ano_msc
      End Get
      Set(ByVal Value As Short)
        _Ano_msc = Value
      End Set
    End Property

    Public Overridable Property Mascara_msc() As String
      Get
        Return _Mascara_msc
      End Get
      Set(ByVal Value As String)
        _Mascara_msc = Value
      End Set
    End Property

    Public Overridable Property GrupoCliente_msc() As String
      Get
        Return _GrupoCliente_msc
      End Get
      Set(ByVal Value As String)
        _GrupoCliente_msc = Value
      End Set
    End Property

    Public Overridable Property GrupoFornecedor_msc() As String
      Get
        Return _GrupoFornecedor_msc
      End Get
      Set(ByVal Value As String)
        _GrupoFornecedor_msc = Value
      End Set
    End Property

    Public Overridable Property UsrCad_msc() As String
      Get
        Return _UsrCad_msc
      End Get
      Set(ByVal Value As String)
        _UsrCad_msc = Value
      End Set
    End Property

    Public Overridable Property DataCad_msc() As Date
      Get
        Return _DataCad_msc
      End Get
      Set(ByVal Value As Date)
        _DataCad_msc = Value
      End Set
    End Property

    ''' <summary>
    ''' The getter narrows the Nullable(Of Byte) field to Byte. If the field was never set, as after
    ''' the parameterless constructor, that conversion raises InvalidOperationException instead of
    ''' returning 0.
    ''' </summary>
    Public Overridable Property TipoReferencial_msc() As Byte
      Get
        Return _TipoReferencial_msc
      End Get
      Set(ByVal Value As Byte)
        _TipoReferencial_msc = Value
      End Set
    End Property

    Public Overridable Property Descr_msc() As String
      Get
        Return _Descr_msc
      End Get
      Set(ByVal Value As String)
        _Descr_msc = Value
      End Set
    End Property

    Public Overridable Property MostrarContaReduzida_msc() As Boolean
      Get
        Return _MostrarContaReduzida_msc
      End Get
      Set(ByVal Value As Boolean)
        _MostrarContaReduzida_msc = Value
      End Set
    End Property

    ''' <summary>
    ''' Same Nullable-to-Byte narrowing as TipoReferencial_msc, so read it only after a value has
    ''' been assigned.
    ''' </summary>
    Public Overridable Property NivelContaSPED_msc() As Byte
      Get
        Return _NivelContaSPED_msc
      End Get
      Set(ByVal Value As Byte)
        _NivelContaSPED_msc = Value
      End Set
    End Property


#End Region


#Region "Nome das Colunas"

  Private _NomesColunas As _MascaraPlcEmp.MascaraPlcEmpColumnNames
  ''' <summary>
  ''' Lazy cache. The first call builds the column-name object and stores it in _NomesColunas, and
  ''' later calls on the same instance return that same object. The result is assigned to the
  ''' function name, which is how VB returns it here.
  ''' </summary>
  Public Function ColumnNames() As _MascaraPlcEmp.MascaraPlcEmpColumnNames
    If _NomesColunas Is Nothing Then
      _NomesColunas = New _MascaraPlcEmp.MascaraPlcEmpColumnNames
    End If
    ColumnNames = _NomesColunas
  End Function


#End Region


End Class
