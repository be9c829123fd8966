' Holds one row of column values as typed properties for COM callers, plus a column-names object
' built on first request. Data comes through the fifteen-argument constructor, which routes each
' value through its setter, or through the setters one at a time after the empty constructor.
' DtEmpreendimento_EmpreeHist, DtCad_EmpreeHist and Anexos_EmpreeHist sit in Nullable fields
' behind non-nullable properties, so reading any of them before a value is assigned throws.
' DtAnalise_EmpreeHist is kept as plain text, so nothing here parses or checks it as a date.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a COM dual interface generated from the public members, so changing a member's
''' name, type or order changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CadastroEmpreendimentoHistInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  ''' <summary>
  ''' This is a plain Short, so it reads as 0 when never set rather than throwing.
  ''' </summary>
  Private _Emp_EmpreeHist As Short
  Private _NumEmpree_EmpreeHist As String
  Private _Num_EmpreeHist As Integer
  Private _NomePre_EmpreeHist As String
  Private _Descricao_EmpreeHist As String
  Private _Obs_EmpreeHist As String
  Private _Status_EmpreeHist As String
  ''' <summary>
  ''' Starts empty; the getter unwraps it with .Value, so a read before any assignment throws
  ''' InvalidOperationException.
  ''' </summary>
  Private _DtEmpreendimento_EmpreeHist As Nullable(Of Date)
  Private _UsrAprov_EmpreeHist As String
  ''' <summary>
  ''' This is a String, not a date: whatever text is assigned comes back unchanged, and
  ''' CadastroEmpreendimentoInfo holds the same kind of value as a Nullable date, so moving it
  ''' between the two classes needs a conversion.
  ''' </summary>
  Private _DtAnalise_EmpreeHist As String
  Private _Tipo_EmpreeHist As String
  Private _UsrCad_EmpreeHist As String
  Private _DtCad_EmpreeHist As Nullable(Of Date)
  ''' <summary>
  ''' Byte limits stored values to 0 through 255; like the date fields, it has no value until
  ''' assigned.
  ''' </summary>
  Private _Anexos_EmpreeHist As Nullable(Of Byte)
  Private _CodTerr_EmpreeHist As String

#End Region

#Region " Construtores"

  ''' <summary>
  ''' Leaves strings as Nothing, Emp_EmpreeHist and Num_EmpreeHist at 0, and the three Nullable
  ''' fields empty.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Each argument passes through its Overridable property setter, so a derived class's override
  ''' runs during construction; every Nullable field gets a value, so the getters read afterwards do
  ''' not throw.
  ''' </summary>
  Public Sub New(ByVal Emp_EmpreeHist As Int16, ByVal NumEmpree_EmpreeHist As String, ByVal Num_EmpreeHist As Integer, ByVal NomePre_EmpreeHist As String, ByVal Descricao_EmpreeHist As String, ByVal Obs_EmpreeHist As String, ByVal Status_EmpreeHist As String, ByVal DtEmpreendimento_EmpreeHist As Date, ByVal UsrAprov_EmpreeHist As String, ByVal DtAnalise_EmpreeHist As String, ByVal Tipo_EmpreeHist As String, ByVal UsrCad_EmpreeHist As String, ByVal DtCad_EmpreeHist As Date, ByVal Anexos_EmpreeHist As Byte, ByVal CodTerr_EmpreeHist As String)
    Me.Emp_EmpreeHist = Emp_EmpreeHist
    Me.NumEmpree_EmpreeHist = NumEmpree_EmpreeHist
    Me.Num_EmpreeHist = Num_EmpreeHist
    Me.NomePre_EmpreeHist = NomePre_EmpreeHist
    Me.Descricao_EmpreeHist = Descricao_EmpreeHist
    Me.Obs_EmpreeHist = Obs_EmpreeHist
    Me.Status_EmpreeHist = Status_EmpreeHist
    Me.DtEmpreendimento_EmpreeHist = DtEmpreendimento_EmpreeHist
    Me.UsrAprov_EmpreeHist = UsrAprov_EmpreeHist
    Me.DtAnalise_EmpreeHist = DtAnalise_EmpreeHist
    Me.Tipo_EmpreeHist = Tipo_EmpreeHist
    Me.UsrCad_EmpreeHist = UsrCad_EmpreeHist
    Me.DtCad_EmpreeHist = DtCad_EmpreeHist
    Me.Anexos_EmpreeHist = Anexos_EmpreeHist
    Me.CodTerr_EmpreeHist = CodTerr_EmpreeHist
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property Emp_EmpreeHist() As Short
    Get
      Return _Emp_EmpreeHist
    End Get
    Set(ByVal Value As Short)
      _Emp_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property NumEmpree_EmpreeHist() As String
    Get
      Return _NumEmpree_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _NumEmpree_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Num_EmpreeHist() As Integer
    Get
      Return _Num_EmpreeHist
    End Get
    Set(ByVal Value As Integer)
      _Num_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property NomePre_EmpreeHist() As String
    Get
      Return _NomePre_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _NomePre_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Descricao_EmpreeHist() As String
    Get
      Return _Descricao_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _Descricao_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Obs_EmpreeHist() As String
    Get
      Return _Obs_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _Obs_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Status_EmpreeHist() As String
    Get
      Return _Status_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _Status_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property DtEmpreendimento_EmpreeHist() As Date
    Get
      Return _DtEmpreendimento_EmpreeHist.Value
    End Get
    Set(ByVal Value As Date)
      _DtEmpreendimento_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property UsrAprov_EmpreeHist() As String
    Get
      Return _UsrAprov_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _UsrAprov_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property DtAnalise_EmpreeHist() As String
    Get
      Return _DtAnalise_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _DtAnalise_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Tipo_EmpreeHist() As String
    Get
      Return _Tipo_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _Tipo_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property UsrCad_EmpreeHist() As String
    Get
      Return _UsrCad_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _UsrCad_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property DtCad_EmpreeHist() As Date
    Get
      Return _DtCad_EmpreeHist.Value
    End Get
    Set(ByVal Value As Date)
      _DtCad_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property Anexos_EmpreeHist() As Byte
    Get
      Return _Anexos_EmpreeHist.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_EmpreeHist = Value
    End Set
  End Property

  Public Overridable Property CodTerr_EmpreeHist() As String
    Get
      Return _CodTerr_EmpreeHist
    End Get
    Set(ByVal Value As String)
      _CodTerr_EmpreeHist = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' Builds the column-names object the first time it is asked for and keeps it in bcs, so later
  ''' calls on this instance return that same object.
  ''' </summary>
  Public Function ColumnNames() As _CadastroEmpreendimentoHist.CadastroEmpreendimentoHistColumnNames
    If (bcs Is Nothing) Then
      bcs = New _CadastroEmpreendimentoHist.CadastroEmpreendimentoHistColumnNames
    End If
    Return bcs
  End Function

  Private bcs As _CadastroEmpreendimentoHist.CadastroEmpreendimentoHistColumnNames

#End Region

End Class
