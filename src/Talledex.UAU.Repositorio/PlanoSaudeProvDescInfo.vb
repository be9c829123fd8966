' Holds one link between a health plan and a payroll code in memory: event number, plan code, a
' code with a type byte, a second optional code, and the date and user of the last change. Private
' fields sit behind overridable properties, and the full constructor sets all seven. ColumnNames
' lazily provides a column-name helper that is kept for reuse.
Imports Talledex.UAU.DAL

''' <summary>
''' The COM dual interface generated by AutoDual follows the public member list and its order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoSaudeProvDescInfo
  Inherits Info

  Private _NumEvento_PlsPd As Integer
  Private _CodPls_PlsPd As Integer
  ''' <summary>
  ''' Int16 is the same type as Short, so these codes range from -32768 to 32767.
  ''' </summary>
  Private _CodProvDescPD_PlsPd As Int16
  Private _Tipo_PlsPd As Byte
  Private _DataAlt_PlsPd As Date
  Private _UsrAlt_PlsPd As String
  ''' <summary>
  ''' The only Nullable field here. It is empty until CodProvDescFer_PlsPd is set or the full
  ''' constructor runs.
  ''' </summary>
  Private _CodProvDescFer_PlsPd As Nullable(Of Int16)

  Public Sub New()
  End Sub

  ''' <summary>
  ''' Every value goes through its property, so setter overrides in derived classes run here, and
  ''' CodProvDescFer_PlsPd always ends up holding a value.
  ''' </summary>
  Public Sub New(ByVal NumEvento_PlsPd As Integer, ByVal CodPls_PlsPd As Integer, ByVal CodProvDescPD_PlsPd As Int16, ByVal Tipo_PlsPd As Byte, ByVal DataAlt_PlsPd As Date, ByVal UsrAlt_PlsPd As String, ByVal CodProvDescFer_PlsPd As Int16)
    Me.NumEvento_PlsPd = NumEvento_PlsPd
    Me.CodPls_PlsPd = CodPls_PlsPd
    Me.CodProvDescPD_PlsPd = CodProvDescPD_PlsPd
    Me.Tipo_PlsPd = Tipo_PlsPd
    Me.DataAlt_PlsPd = DataAlt_PlsPd
    Me.UsrAlt_PlsPd = UsrAlt_PlsPd
    Me.CodProvDescFer_PlsPd = CodProvDescFer_PlsPd
  End Sub

  Public Overridable Property NumEvento_PlsPd() As Integer
    Get
      Return _NumEvento_PlsPd
    End Get
    Set(ByVal value As Integer)
      _NumEvento_PlsPd = value
    End Set
  End Property

  Public Overridable Property CodPls_PlsPd() As Integer
    Get
      Return _CodPls_PlsPd
    End Get
    Set(ByVal value As Integer)
      _CodPls_PlsPd = value
    End Set
  End Property

  Public Overridable Property CodProvDescPD_PlsPd() As Int16
    Get
      Return _CodProvDescPD_PlsPd
    End Get
    Set(ByVal value As Int16)
      _CodProvDescPD_PlsPd = value
    End Set
  End Property

  Public Overridable Property Tipo_PlsPd() As Byte
    Get
      Return _Tipo_PlsPd
    End Get
    Set(ByVal value As Byte)
      _Tipo_PlsPd = value
    End Set
  End Property

  Public Overridable Property DataAlt_PlsPd() As Date
    Get
      Return _DataAlt_PlsPd
    End Get
    Set(ByVal value As Date)
      _DataAlt_PlsPd = value
    End Set
  End Property

  Public Overridable Property UsrAlt_PlsPd() As String
    Get
      Return _UsrAlt_PlsPd
    End Get
    Set(ByVal value As String)
      _UsrAlt_PlsPd = value
    End Set
  End Property

  Public Overridable Property CodProvDescFer_PlsPd() As Int16
    Get
      ' Unwraps the Nullable code. If it was never set, the read raises InvalidOperationException.
      Return _CodProvDescFer_PlsPd
    End Get
    Set(ByVal value As Int16)
      _CodProvDescFer_PlsPd = value
    End Set
  End Property

  Private chz As _PlanoSaudeProvDesc.PlanoSaudeProvDescColumnNames
  Public Function ColumnNames() As _PlanoSaudeProvDesc.PlanoSaudeProvDescColumnNames
    ' Created the first time it is needed, then the same object is returned for this instance.
    If chz Is Nothing Then chz = New _PlanoSaudeProvDesc.PlanoSaudeProvDescColumnNames
    Return chz
  End Function

End Class
