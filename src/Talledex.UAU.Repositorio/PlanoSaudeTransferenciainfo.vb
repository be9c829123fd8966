' Holds one health-plan transfer record in memory: two sequence numbers, a plan code, a
' beneficiary-side code and an optional end date. Private fields sit behind overridable
' properties, and the full constructor fills all five. ColumnNames hands out a column-name helper
' that is built once per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a COM dual interface from these public members and their order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeTransferenciaInfo
  Inherits Info

  Private _NumCapRh_pstra As Integer
  Private _NumSeqTra_pstra As Integer
  Private _CodPlano_pstra As Integer
  Private _CodPsb_pstra As Integer
  ''' <summary>
  ''' Only the end date is Nullable. It remains empty until DataTermino_pstra is assigned or the
  ''' full constructor runs.
  ''' </summary>
  Private _DataTermino_pstra As Nullable(Of Date)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Writes through the properties, so derived overrides run here. The end date is always filled by
  ''' this constructor.
  ''' </summary>
  Public Sub New(ByVal NumCapRh_pstra As Integer, ByVal NumSeqTra_pstra As Integer, ByVal CodPlano_pstra As Integer, ByVal CodPsb_pstra As Integer, ByVal DataTermino_pstra As Date)
    Me.NumCapRh_pstra = NumCapRh_pstra
    Me.NumSeqTra_pstra = NumSeqTra_pstra
    Me.CodPlano_pstra = CodPlano_pstra
    Me.CodPsb_pstra = CodPsb_pstra
    Me.DataTermino_pstra = DataTermino_pstra
  End Sub

  Public Overridable Property NumCapRh_pstra() As Integer
    Get
      Return _NumCapRh_pstra
    End Get
    Set(ByVal value As Integer)
      _NumCapRh_pstra = value
    End Set
  End Property

  Public Overridable Property NumSeqTra_pstra() As Integer
    Get
      Return _NumSeqTra_pstra
    End Get
    Set(ByVal value As Integer)
      _NumSeqTra_pstra = value
    End Set
  End Property

  Public Overridable Property CodPlano_pstra() As Integer
    Get
      Return _CodPlano_pstra
    End Get
    Set(ByVal value As Integer)
      _CodPlano_pstra = value
    End Set
  End Property

  Public Overridable Property CodPsb_pstra() As Integer
    Get
      Return _CodPsb_pstra
    End Get
    Set(ByVal value As Integer)
      _CodPsb_pstra = value
    End Set
  End Property

  Public Overridable Property DataTermino_pstra() As Date
    Get
      ' Unwraps the end date. On an object whose end date was never set, reading it raises
      ' InvalidOperationException.
      Return _DataTermino_pstra
    End Get
    Set(ByVal value As Date)
      _DataTermino_pstra = value
    End Set
  End Property

  Private cic As _PlanoSaudeTransferencia.PlanoSaudeTransferenciaColumnNames
  Public Function ColumnNames() As _PlanoSaudeTransferencia.PlanoSaudeTransferenciaColumnNames
    ' Lazy creation: one helper per instance, made on the first call and returned unchanged after
    ' that.
    If cic Is Nothing Then cic = New _PlanoSaudeTransferencia.PlanoSaudeTransferenciaColumnNames
    Return cic
  End Function

End Class
