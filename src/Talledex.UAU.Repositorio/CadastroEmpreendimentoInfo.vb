' Holds one row of column values as typed properties for COM callers, with a column-names object
' that is created on first use and then cached. Values arrive through the seventeen-argument
' constructor, which pushes each one through its property setter, or through the setters one by
' one after the empty constructor. Four dates and Anexos_Empree are kept in Nullable fields but
' exposed as non-nullable types, so those getters throw until a value is set. The remaining
' columns are strings or a Short and can always be read.
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM generate a dual interface from the public members, so any change to their
''' names, types or order alters what COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class CadastroEmpreendimentoInfo : Inherits Talledex.UAU.DAL.Info

#Region " Membros de Dados - Colunas"

  Private _Num_Empree As String
  Private _NomePre_Empree As String
  Private _Descricao_Empree As String
  Private _Obs_Empree As String
  Private _Status_Empree As String
  ''' <summary>
  ''' Together with the analysis, creation and change dates and the Anexos field, this starts empty,
  ''' and its getter's .Value throws InvalidOperationException until it is assigned.
  ''' </summary>
  Private _DtEmpreendimento_Empree As Nullable(Of Date)
  Private _Resp_Empree As String
  ''' <summary>
  ''' Here the value is a Nullable date, while CadastroEmpreendimentoHistInfo keeps the same kind of
  ''' value as a String, so copying between the two classes needs a conversion.
  ''' </summary>
  Private _DtAnalise_Empree As Nullable(Of Date)
  Private _Tipo_Empree As String
  Private _UsrCad_Empree As String
  Private _DtCad_Empree As Nullable(Of Date)
  Private _UsrAlt_Empree As String
  Private _DtAlt_Empree As Nullable(Of Date)
  ''' <summary>
  ''' Being a plain Short, this reads as 0 when never assigned.
  ''' </summary>
  Private _Emp_Empree As Short
  ''' <summary>
  ''' Byte keeps the value within 0 to 255.
  ''' </summary>
  Private _Anexos_Empree As Nullable(Of Byte)
  Private _UsrAprov_Empree As String
  Private _CodTerr_Empree As String

#End Region

#Region " Construtores"

  ''' <summary>
  ''' Leaves strings as Nothing, Emp_Empree at 0 and the Nullable fields empty, so reading a date or
  ''' Anexos_Empree straight after this constructor throws.
  ''' </summary>
  Public Sub New()

  End Sub

  ''' <summary>
  ''' Int16 is the same type as Short; each assignment goes through an Overridable setter, so
  ''' overrides in a derived class run during construction, and every Nullable field ends up holding
  ''' a value.
  ''' </summary>
  Public Sub New(ByVal Num_Empree As String, ByVal NomePre_Empree As String, ByVal Descricao_Empree As String, ByVal Obs_Empree As String, ByVal Status_Empree As String, ByVal DtEmpreendimento_Empree As Date, ByVal Resp_Empree As String, ByVal DtAnalise_Empree As Date, ByVal Tipo_Empree As String, ByVal UsrCad_Empree As String, ByVal DtCad_Empree As Date, ByVal UsrAlt_Empree As String, ByVal DtAlt_Empree As Date, ByVal Emp_Empree As Int16, ByVal Anexos_Empree As Byte, ByVal UsrAprov_Empree As String, ByVal CodTerr_Empree As String)
    Me.Num_Empree = Num_Empree
    Me.NomePre_Empree = NomePre_Empree
    Me.Descricao_Empree = Descricao_Empree
    Me.Obs_Empree = Obs_Empree
    Me.Status_Empree = Status_Empree
    Me.DtEmpreendimento_Empree = DtEmpreendimento_Empree
    Me.Resp_Empree = Resp_Empree
    Me.DtAnalise_Empree = DtAnalise_Empree
    Me.Tipo_Empree = Tipo_Empree
    Me.UsrCad_Empree = UsrCad_Empree
    Me.DtCad_Empree = DtCad_Empree
    Me.UsrAlt_Empree = UsrAlt_Empree
    Me.DtAlt_Empree = DtAlt_Empree
    Me.Emp_Empree = Emp_Empree
    Me.Anexos_Empree = Anexos_Empree
    Me.UsrAprov_Empree = UsrAprov_Empree
    Me.CodTerr_Empree = CodTerr_Empree
  End Sub

#End Region

#Region " Propriedades"

  Public Overridable Property Num_Empree() As String
    Get
      Return _Num_Empree
    End Get
    Set(ByVal Value As String)
      _Num_Empree = Value
    End Set
  End Property

  Public Overridable Property NomePre_Empree() As String
    Get
      Return _NomePre_Empree
    End Get
    Set(ByVal Value As String)
      _NomePre_Empree = Value
    End Set
  End Property

  Public Overridable Property Descricao_Empree() As String
    Get
      Return _Descricao_Empree
    End Get
    Set(ByVal Value As String)
      _Descricao_Empree = Value
    End Set
  End Property

  Public Overridable Property Obs_Empree() As String
    Get
      Return _Obs_Empree
    End Get
    Set(ByVal Value As String)
      _Obs_Empree = Value
    End Set
  End Property

  Public Overridable Property Status_Empree() As String
    Get
      Return _Status_Empree
    End Get
    Set(ByVal Value As String)
      _Status_Empree = Value
    End Set
  End Property

  Public Overridable Property DtEmpreendimento_Empree() As Date
    Get
      Return _DtEmpreendimento_Empree.Value
    End Get
    Set(ByVal Value As Date)
      _DtEmpreendimento_Empree = Value
    End Set
  End Property

  Public Overridable Property Resp_Empree() As String
    Get
      Return _Resp_Empree
    End Get
    Set(ByVal Value As String)
      _Resp_Empree = Value
    End Set
  End Property

  Public Overridable Property DtAnalise_Empree() As Date
    Get
      Return _DtAnalise_Empree.Value
    End Get
    Set(ByVal Value As Date)
      _DtAnalise_Empree = Value
    End Set
  End Property

  Public Overridable Property Tipo_Empree() As String
    Get
      Return _Tipo_Empree
    End Get
    Set(ByVal Value As String)
      _Tipo_Empree = Value
    End Set
  End Property

  Public Overridable Property UsrCad_Empree() As String
    Get
      Return _UsrCad_Empree
    End Get
    Set(ByVal Value As String)
      _UsrCad_Empree = Value
    End Set
  End Property

  Public Overridable Property DtCad_Empree() As Date
    Get
      Return _DtCad_Empree.Value
    End Get
    Set(ByVal Value As Date)
      _DtCad_Empree = Value
    End Set
  End Property

  Public Overridable Property UsrAlt_Empree() As String
    Get
      Return _UsrAlt_Empree
    End Get
    Set(ByVal Value As String)
      _UsrAlt_Empree = Value
    End Set
  End Property

  Public Overridable Property DtAlt_Empree() As Date
    Get
      Return _DtAlt_Empree.Value
    End Get
    Set(ByVal Value As Date)
      _DtAlt_Empree = Value
    End Set
  End Property

  Public Overridable Property Emp_Empree() As Short
    Get
      Return _Emp_Empree
    End Get
    Set(ByVal Value As Short)
      _Emp_Empree = Value
    End Set
  End Property

  Public Overridable Property Anexos_Empree() As Byte
    Get
      Return _Anexos_Empree.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_Empree = Value
    End Set
  End Property

  Public Overridable Property UsrAprov_Empree() As String
    Get
      Return _UsrAprov_Empree
    End Get
    Set(ByVal Value As String)
      _UsrAprov_Empree = Value
    End Set
  End Property

  Public Overridable Property CodTerr_Empree() As String
    Get
      Return _CodTerr_Empree
    End Get
    Set(ByVal Value As String)
      _CodTerr_Empree = Value
    End Set
  End Property

#End Region

#Region " Colunas"

  ''' <summary>
  ''' The first call creates the column-names object and stores it in bct, and later calls on this
  ''' instance return the cached object instead of a new one.
  ''' </summary>
  Public Function ColumnNames() As _CadastroEmpreendimento.CadastroEmpreendimentoColumnNames
    If (bct Is Nothing) Then
      bct = New _CadastroEmpreendimento.CadastroEmpreendimentoColumnNames
    End If
    Return bct
  End Function

  Private bct As _CadastroEmpreendimento.CadastroEmpreendimentoColumnNames

#End Region

End Class
