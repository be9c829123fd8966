' Holds one row of column values as typed properties for COM callers, together with a column-names
' object that is built once and reused. The twenty-seven-argument constructor routes every value
' through its property setter, and after the empty constructor callers assign properties one at a
' time. Twelve columns, covering process, quantity, price, bank, entry/exit, the dates,
' attachments, invoice and refund values, live in Nullable fields behind non-nullable properties,
' so reading any of them before it is assigned throws. No arithmetic is done here: quantity and
' price are stored as they are given.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a COM dual interface derived from the public members, so renaming, retyping or
''' reordering a public member changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CaixaObraInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  ''' <summary>
  ''' Num_Cx, CodPes_Cx and Empresa_Cx are plain value types, so they read as 0 when never assigned.
  ''' </summary>
  Private _Num_Cx As Integer
  Private _CodPes_Cx As Integer
  Private _Empresa_Cx As Short
  Private _CodObr_Cx As String
  ''' <summary>
  ''' This and every other Nullable field below start empty; their getters call .Value and throw
  ''' InvalidOperationException until a value is assigned.
  ''' </summary>
  Private _NumProc_Cx As Nullable(Of Integer)
  Private _CodIns_Cx As String
  ''' <summary>
  ''' Qtde_Cx and Preco_Cx are binary Doubles, so a decimal amount such as 0.1 is stored only
  ''' approximately; nothing here multiplies or rounds them.
  ''' </summary>
  Private _Qtde_Cx As Nullable(Of Double)
  Private _Preco_Cx As Nullable(Of Double)
  Private _DataPgto_Cx As Nullable(Of Date)
  Private _Tipo_Cx As String
  Private _CatMovFin_Cx As String
  Private _CatIns_Cx As String
  ''' <summary>
  ''' Banco_Cx holds a Short, so values outside -32768 to 32767 cannot be stored.
  ''' </summary>
  Private _Banco_Cx As Nullable(Of Short)
  Private _Conta_Cx As String
  ''' <summary>
  ''' EntSai_Cx is a Byte, with a range of 0 through 255.
  ''' </summary>
  Private _EntSai_Cx As Nullable(Of Byte)
  Private _NumEntSai_Cx As Nullable(Of Integer)
  Private _Obs_Cx As String
  Private _UsrCad_Cx As String
  Private _DataCad_Cx As Nullable(Of Date)
  Private _UsrAlt_Cx As String
  Private _DataAlt_Cx As Nullable(Of Date)
  Private _Anexos_Cx As Nullable(Of Byte)
  Private _Cap_Cx As String
  Private _ObraFisc_Cx As String
  Private _NumNfe_Cx As Nullable(Of Integer)
  Private _HistLanc_cx As String
  Private _SolReembolso_Cx As Nullable(Of Integer)

#End Region

#Region " Construtores"

  ''' <summary>
  ''' Leaves the Nullable fields empty, so reading, for example, DataPgto_Cx or Qtde_Cx straight
  ''' after this constructor throws until a value is set.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Int16 parameters such as Banco_Cx feed Short properties without conversion; each assignment
  ''' runs the Overridable setter, so derived overrides run during construction, and all twelve
  ''' Nullable fields receive values.
  ''' </summary>
  Public Sub New(ByVal Num_Cx As Integer, ByVal CodPes_Cx As Integer, ByVal Empresa_Cx As Int16, ByVal CodObr_Cx As String, ByVal NumProc_Cx As Integer, ByVal CodIns_Cx As String, ByVal Qtde_Cx As Double, ByVal Preco_Cx As Double, ByVal DataPgto_Cx As Date, ByVal Tipo_Cx As String, ByVal CatMovFin_Cx As String, ByVal CatIns_Cx As String, ByVal Banco_Cx As Int16, ByVal Conta_Cx As String, ByVal EntSai_Cx As Byte, ByVal NumEntSai_Cx As Integer, ByVal Obs_Cx As String, ByVal UsrCad_Cx As String, ByVal DataCad_Cx As Date, ByVal UsrAlt_Cx As String, ByVal DataAlt_Cx As Date, ByVal Anexos_Cx As Byte, ByVal Cap_Cx As String, ByVal ObraFisc_Cx As String, ByVal NumNfe_Cx As Integer, ByVal HistLanc_cx As String, ByVal SolReembolso_Cx As Integer)
    Me.Num_Cx = Num_Cx
    Me.CodPes_Cx = CodPes_Cx
    Me.Empresa_Cx = Empresa_Cx
    Me.CodObr_Cx = CodObr_Cx
    Me.NumProc_Cx = NumProc_Cx
    Me.CodIns_Cx = CodIns_Cx
    Me.Qtde_Cx = Qtde_Cx
    Me.Preco_Cx = Preco_Cx
    Me.DataPgto_Cx = DataPgto_Cx
    Me.Tipo_Cx = Tipo_Cx
    Me.CatMovFin_Cx = CatMovFin_Cx
    Me.CatIns_Cx = CatIns_Cx
    Me.Banco_Cx = Banco_Cx
    Me.Conta_Cx = Conta_Cx
    Me.EntSai_Cx = EntSai_Cx
    Me.NumEntSai_Cx = NumEntSai_Cx
    Me.Obs_Cx = Obs_Cx
    Me.UsrCad_Cx = UsrCad_Cx
    Me.DataCad_Cx = DataCad_Cx
    Me.UsrAlt_Cx = UsrAlt_Cx
    Me.DataAlt_Cx = DataAlt_Cx
    Me.Anexos_Cx = Anexos_Cx
    Me.Cap_Cx = Cap_Cx
    Me.ObraFisc_Cx = ObraFisc_Cx
    Me.NumNfe_Cx = NumNfe_Cx
    Me.HistLanc_cx = HistLanc_cx
    Me.SolReembolso_Cx = SolReembolso_Cx
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property Num_Cx() As Integer
    Get
      Return _Num_Cx
    End Get
    Set(ByVal Value As Integer)
      _Num_Cx = Value
    End Set
  End Property

  Public Overridable Property CodPes_Cx() As Integer
    Get
      Return _CodPes_Cx
    End Get
    Set(ByVal Value As Integer)
      _CodPes_Cx = Value
    End Set
  End Property

  Public Overridable Property Empresa_Cx() As Short
    Get
      Return _Empresa_Cx
    End Get
    Set(ByVal Value As Short)
      _Empresa_Cx = Value
    End Set
  End Property

  Public Overridable Property CodObr_Cx() As String
    Get
      Return _CodObr_Cx
    End Get
    Set(ByVal Value As String)
      _CodObr_Cx = Value
    End Set
  End Property

  Public Overridable Property NumProc_Cx() As Integer
    Get
      Return _NumProc_Cx.Value
    End Get
    Set(ByVal Value As Integer)
      _NumProc_Cx = Value
    End Set
  End Property

  Public Overridable Property CodIns_Cx() As String
    Get
      Return _CodIns_Cx
    End Get
    Set(ByVal Value As String)
      _CodIns_Cx = Value
    End Set
  End Property

  Public Overridable Property Qtde_Cx() As Double
    Get
      Return _Qtde_Cx.Value
    End Get
    Set(ByVal Value As Double)
      _Qtde_Cx = Value
    End Set
  End Property

  Public Overridable Property Preco_Cx() As Double
    Get
      Return _Preco_Cx.Value
    End Get
    Set(ByVal Value As Double)
      _Preco_Cx = Value
    End Set
  End Property

  Public Overridable Property DataPgto_Cx() As Date
    Get
      Return _DataPgto_Cx.Value
    End Get
    Set(ByVal Value As Date)
      _DataPgto_Cx = Value
    End Set
  End Property

  Public Overridable Property Tipo_Cx() As String
    Get
      Return _Tipo_Cx
    End Get
    Set(ByVal Value As String)
      _Tipo_Cx = Value
    End Set
  End Property

  Public Overridable Property CatMovFin_Cx() As String
    Get
      Return _CatMovFin_Cx
    End Get
    Set(ByVal Value As String)
      _CatMovFin_Cx = Value
    End Set
  End Property

  Public Overridable Property CatIns_Cx() As String
    Get
      Return _CatIns_Cx
    End Get
    Set(ByVal Value As String)
      _CatIns_Cx = Value
    End Set
  End Property

  Public Overridable Property Banco_Cx() As Short
    Get
      Return _Banco_Cx.Value
    End Get
    Set(ByVal Value As Short)
      _Banco_Cx = Value
    End Set
  End Property

  Public Overridable Property Conta_Cx() As String
    Get
      Return _Conta_Cx
    End Get
    Set(ByVal Value As String)
      _Conta_Cx = Value
    End Set
  End Property

  Public Overridable Property EntSai_Cx() As Byte
    Get
      Return _EntSai_Cx.Value
    End Get
    Set(ByVal Value As Byte)
      _EntSai_Cx = Value
    End Set
  End Property

  Public Overridable Property NumEntSai_Cx() As Integer
    Get
      Return _NumEntSai_Cx.Value
    End Get
    Set(ByVal Value As Integer)
      _NumEntSai_Cx = Value
    End Set
  End Property

  Public Overridable Property Obs_Cx() As String
    Get
      Return _Obs_Cx
    End Get
    Set(ByVal Value As String)
      _Obs_Cx = Value
    End Set
  End Property

  Public Overridable Property UsrCad_Cx() As String
    Get
      Return _UsrCad_Cx
    End Get
    Set(ByVal Value As String)
      _UsrCad_Cx = Value
    End Set
  End Property

  Public Overridable Property DataCad_Cx() As Date
    Get
      Return _DataCad_Cx.Value
    End Get
    Set(ByVal Value As Date)
      _DataCad_Cx = Value
    End Set
  End Property

  Public Overridable Property UsrAlt_Cx() As String
    Get
      Return _UsrAlt_Cx
    End Get
    Set(ByVal Value As String)
      _UsrAlt_Cx = Value
    End Set
  End Property

  Public Overridable Property DataAlt_Cx() As Date
    Get
      Return _DataAlt_Cx.Value
    End Get
    Set(ByVal Value As Date)
      _DataAlt_Cx = Value
    End Set
  End Property

  Public Overridable Property Anexos_Cx() As Byte
    Get
      Return _Anexos_Cx.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_Cx = Value
    End Set
  End Property

  Public Overridable Property Cap_Cx() As String
    Get
      Return _Cap_Cx
    End Get
    Set(ByVal Value As String)
      _Cap_Cx = Value
    End Set
  End Property

  Public Overridable Property ObraFisc_Cx() As String
    Get
      Return _ObraFisc_Cx
    End Get
    Set(ByVal Value As String)
      _ObraFisc_Cx = Value
    End Set
  End Property

  Public Overridable Property NumNfe_Cx() As Integer
    Get
      Return _NumNfe_Cx.Value
    End Get
    Set(ByVal Value As Integer)
      _NumNfe_Cx = Value
    End Set
  End Property

  Public Overridable Property HistLanc_cx() As String
    Get
      Return _HistLanc_cx
    End Get
    Set(ByVal Value As String)
      _HistLanc_cx = Value
    End Set
  End Property

  Public Overridable Property SolReembolso_Cx() As Integer
    Get
      Return _SolReembolso_Cx.Value
    End Get
    Set(ByVal Value As Integer)
      _SolReembolso_Cx = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' The first call creates the column-names object and keeps it in bcx, and later calls on the
  ''' same instance return that object without building a new one.
  ''' </summary>
  Public Function ColumnNames() As _CaixaObra.CaixaObraColumnNames
    If (bcx Is Nothing) Then
      bcx = New _CaixaObra.CaixaObraColumnNames
    End If
    Return bcx
  End Function

  Private bcx As _CaixaObra.CaixaObraColumnNames

#End Region

End Class
