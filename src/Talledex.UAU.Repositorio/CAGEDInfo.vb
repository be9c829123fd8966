' Holds one row of column values as typed properties that COM clients can also reach, plus a
' column-names object that is created lazily and then reused. Values come in through the
' ten-argument constructor, which sends each argument through its property setter, or through the
' setters one at a time after the empty constructor. DataAdmissao_caged, DataEnvio_caged and
' SequenciaEtx_caged are stored in Nullable fields but exposed as plain types, so their getters
' work only after a value has been assigned.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM build a dual interface from the public members, so renaming, retyping or
''' reordering a public member changes what COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CAGEDInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  Private _NumCapRH_caged As Integer
  Private _Data_caged As Date
  Private _TipoEnvio_caged As Byte
  ''' <summary>
  ''' This field and the two marked Nullable below start empty; their getters call .Value, which
  ''' throws InvalidOperationException until the matching setter or the full constructor has run.
  ''' </summary>
  Private _DataAdmissao_caged As Nullable(Of Date)
  Private _DataEnvio_caged As Nullable(Of Date)
  Private _UsrEnvio_caged As String
  Private _Empresa_Caged As Short
  Private _Obra_caged As String
  Private _SequenciaEtx_caged As Nullable(Of Integer)
  Private _Sequencia_caged As Integer

#End Region

#Region " Construtores"

  ''' <summary>
  ''' Leaves numbers at zero, strings as Nothing, dates at Date's default and Nullable fields empty.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Int16 and Short are the same type, so Empresa_Caged needs no conversion; every assignment runs
  ''' through an Overridable property.
  ''' </summary>
  Public Sub New(ByVal NumCapRH_caged As Integer, ByVal Data_caged As Date, ByVal TipoEnvio_caged As Byte, ByVal DataAdmissao_caged As Date, ByVal DataEnvio_caged As Date, ByVal UsrEnvio_caged As String, ByVal Empresa_Caged As Int16, ByVal Obra_caged As String, ByVal SequenciaEtx_caged As Integer, ByVal Sequencia_caged As Integer)
    Me.NumCapRH_caged = NumCapRH_caged
    Me.Data_caged = Data_caged
    Me.TipoEnvio_caged = TipoEnvio_caged
    Me.DataAdmissao_caged = DataAdmissao_caged
    Me.DataEnvio_caged = DataEnvio_caged
    Me.UsrEnvio_caged = UsrEnvio_caged
    Me.Empresa_Caged = Empresa_Caged
    Me.Obra_caged = Obra_caged
    Me.SequenciaEtx_caged = SequenciaEtx_caged
    Me.Sequencia_caged = Sequencia_caged
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property NumCapRH_caged() As Integer
    Get
      Return _NumCapRH_caged
    End Get
    Set(ByVal Value As Integer)
      _NumCapRH_caged = Value
    End Set
  End Property

  Public Overridable Property Data_caged() As Date
    Get
      Return _Data_caged
    End Get
    Set(ByVal Value As Date)
      _Data_caged = Value
    End Set
  End Property

  Public Overridable Property TipoEnvio_caged() As Byte
    Get
      Return _TipoEnvio_caged
    End Get
    Set(ByVal Value As Byte)
      _TipoEnvio_caged = Value
    End Set
  End Property

  Public Overridable Property DataAdmissao_caged() As Date
    Get
      Return _DataAdmissao_caged.Value
    End Get
    Set(ByVal Value As Date)
      _DataAdmissao_caged = Value
    End Set
  End Property

  Public Overridable Property DataEnvio_caged() As Date
    Get
      Return _DataEnvio_caged.Value
    End Get
    Set(ByVal Value As Date)
      _DataEnvio_caged = Value
    End Set
  End Property

  Public Overridable Property UsrEnvio_caged() As String
    Get
      Return _UsrEnvio_caged
    End Get
    Set(ByVal Value As String)
      _UsrEnvio_caged = Value
    End Set
  End Property

  Public Overridable Property Empresa_Caged() As Short
    Get
      Return _Empresa_Caged
    End Get
    Set(ByVal Value As Short)
      _Empresa_Caged = Value
    End Set
  End Property

  Public Overridable Property Obra_caged() As String
    Get
      Return _Obra_caged
    End Get
    Set(ByVal Value As String)
      _Obra_caged = Value
    End Set
  End Property

  Public Overridable Property SequenciaEtx_caged() As Integer
    Get
      Return _SequenciaEtx_caged.Value
    End Get
    Set(ByVal Value As Integer)
      _SequenciaEtx_caged = Value
    End Set
  End Property

  Public Overridable Property Sequencia_caged() As Integer
    Get
      Return _Sequencia_caged
    End Get
    Set(ByVal Value As Integer)
      _Sequencia_caged = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' The first call creates the column-names object and stores it in bcw, and later calls on the
  ''' same instance return that object.
  ''' </summary>
  Public Function ColumnNames() As _CAGED.CAGEDColumnNames
    If (bcw Is Nothing) Then
      bcw = New _CAGED.CAGEDColumnNames
    End If
    Return bcw
  End Function

  Private bcw As _CAGED.CAGEDColumnNames

#End Region

End Class
