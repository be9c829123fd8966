' Holds one health-plan price table in memory: plan code, start and end dates, table code and
' description. Private fields sit behind overridable properties, and the full constructor sets all
' five. ColumnNames returns a lazily created column-name helper.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeTabelasInfo
  Inherits Info

  ''' <summary>
  ''' None of these fields is Nullable. Dates left unset read as Date.MinValue, and codes read as 0.
  ''' </summary>
  Private _CodPlano_pst As Integer
  Private _DataInicio_pst As Date
  Private _DataTermino_pst As Date
  Private _Cod_pst As Integer
  Private _Descricao_pst As String

  ''' <summary>
  ''' Leaves both dates at Date.MinValue, the codes at 0 and Descricao_pst at Nothing until the
  ''' properties are assigned.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>
  ''' Assigns through the overridable properties, so derived setter overrides run during
  ''' construction.
  ''' </summary>
  Public Sub New(ByVal CodPlano_pst As Integer, ByVal DataInicio_pst As Date, ByVal DataTermino_pst As Date, ByVal Cod_pst As Integer, ByVal Descricao_pst As String)
    Me.CodPlano_pst = CodPlano_pst
    Me.DataInicio_pst = DataInicio_pst
    Me.DataTermino_pst = DataTermino_pst
    Me.Cod_pst = Cod_pst
    Me.Descricao_pst = Descricao_pst
  End Sub

  Public Overridable Property CodPlano_pst() As Integer
    Get
      Return _CodPlano_pst
    End Get
    Set(ByVal value As Integer)
      _CodPlano_pst = value
    End Set
  End Property

  Public Overridable Property DataInicio_pst() As Date
    Get
      Return _DataInicio_pst
    End Get
    Set(ByVal value As Date)
      _DataInicio_pst = value
    End Set
  End Property

  Public Overridable Property DataTermino_pst() As Date
    Get
      Return _DataTermino_pst
    End Get
    Set(ByVal value As Date)
      _DataTermino_pst = value
    End Set
  End Property

  Public Overridable Property Cod_pst() As Integer
    Get
      Return _Cod_pst
    End Get
    Set(ByVal value As Integer)
      _Cod_pst = value
    End Set
  End Property

  Public Overridable Property Descricao_pst() As String
    Get
      Return _Descricao_pst
    End Get
    Set(ByVal value As String)
      _Descricao_pst = value
    End Set
  End Property

  Private cia As _PlanoSaudeTabelas.PlanoSaudeTabelasColumnNames
  Public Function ColumnNames() As _PlanoSaudeTabelas.PlanoSaudeTabelasColumnNames
    ' The first call creates and stores the helper, and every later call on this instance returns
    ' the same one.
    If cia Is Nothing Then cia = New _PlanoSaudeTabelas.PlanoSaudeTabelasColumnNames
    Return cia
  End Function

End Class
