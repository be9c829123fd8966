' Holds one RevisaoGeral row in ten properties, filled through the ten-argument constructor or one
' at a time, and exposed to COM through AutoDual. Three backing fields, for FreqDia_RevGer,
' AntDia_RevGer and Anexos_RevGer, are Nullable. Their getters unwrap with .Value and throw
' InvalidOperationException until assigned, while the other seven properties read their type's
' default. ColumnNames lazily builds and caches a _RevisaoGeral.RevisaoGeralColumnNames for the
' instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoGeralInfo
  Inherits Talledex.UAU.DAL.Info
  ''' <summary>
  ''' After this constructor, reading FreqDia_RevGer, AntDia_RevGer or Anexos_RevGer before setting
  ''' it throws, while FreqUtilizacao_RevGer and AntUtilizacao_RevGer read 0.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties, so every Nullable-backed field ends up holding a
  ''' value and all ten getters become readable.
  ''' </summary>
  Sub New(ByVal Codigo_RevGer As Integer, ByVal Descricao_RevGer As String, ByVal FreqUtilizacao_RevGer As Double, ByVal AntUtilizacao_RevGer As Double, ByVal FreqDia_RevGer As Integer, ByVal AntDia_RevGer As Integer, ByVal Instrucao_RevGer As String, ByVal Anexos_RevGer As Byte, ByVal DataAlt_RevGer As Date, ByVal UsrAlt_RevGer As String)
    Me.Codigo_RevGer = Codigo_RevGer
    Me.Descricao_RevGer = Descricao_RevGer
    Me.FreqUtilizacao_RevGer = FreqUtilizacao_RevGer
    Me.AntUtilizacao_RevGer = AntUtilizacao_RevGer
    Me.FreqDia_RevGer = FreqDia_RevGer
    Me.AntDia_RevGer = AntDia_RevGer
    Me.Instrucao_RevGer = Instrucao_RevGer
    Me.Anexos_RevGer = Anexos_RevGer
    Me.DataAlt_RevGer = DataAlt_RevGer
    Me.UsrAlt_RevGer = UsrAlt_RevGer
  End Sub

  ' Properties for table: RevisaoGeral
  Public Overridable Property Codigo_RevGer() As Integer
    Get
      Return _Codigo_RevGer
    End Get
    Set(ByVal Value As Integer)
      _Codigo_RevGer = Value
    End Set
  End Property
  Public Overridable Property Descricao_RevGer() As String
    Get
      Return _Descricao_RevGer
    End Get
    Set(ByVal Value As String)
      _Descricao_RevGer = Value
    End Set
  End Property
  Public Overridable Property FreqUtilizacao_RevGer() As Double
    Get
      Return _FreqUtilizacao_RevGer
    End Get
    Set(ByVal Value As Double)
      _FreqUtilizacao_RevGer = Value
    End Set
  End Property
  Public Overridable Property AntUtilizacao_RevGer() As Double
    Get
      Return _AntUtilizacao_RevGer
    End Get
    Set(ByVal Value As Double)
      _AntUtilizacao_RevGer = Value
    End Set
  End Property
  Public Overridable Property FreqDia_RevGer() As Integer
    Get
      ' The day-count pair is Nullable while the utilisation pair above is a plain Double, so only
      ' these two can be missing. For example, on a new object FreqUtilizacao_RevGer reads 0 but
      ' FreqDia_RevGer throws.
      Return _FreqDia_RevGer.Value
    End Get
    Set(ByVal Value As Integer)
      _FreqDia_RevGer = Value
    End Set
  End Property
  Public Overridable Property AntDia_RevGer() As Integer
    Get
      Return _AntDia_RevGer.Value
    End Get
    Set(ByVal Value As Integer)
      _AntDia_RevGer = Value
    End Set
  End Property
  Public Overridable Property Instrucao_RevGer() As String
    Get
      Return _Instrucao_RevGer
    End Get
    Set(ByVal Value As String)
      _Instrucao_RevGer = Value
    End Set
  End Property
  Public Overridable Property Anexos_RevGer() As Byte
    Get
      Return _Anexos_RevGer.Value
    End Get
    Set(ByVal Value As Byte)
      _Anexos_RevGer = Value
    End Set
  End Property
  Public Overridable Property DataAlt_RevGer() As Date
    Get
      Return _DataAlt_RevGer
    End Get
    Set(ByVal Value As Date)
      _DataAlt_RevGer = Value
    End Set
  End Property
  Public Overridable Property UsrAlt_RevGer() As String
    Get
      Return _UsrAlt_RevGer
    End Get
    Set(ByVal Value As String)
      _UsrAlt_RevGer = Value
    End Set
  End Property

  Public Function ColumnNames() As _RevisaoGeral.RevisaoGeralColumnNames
    ' cnu stays Nothing until the first call, and after that the same object is returned every
    ' time.
    If cnu Is Nothing Then
      cnu = New _RevisaoGeral.RevisaoGeralColumnNames
    End If

    Return cnu
  End Function

  ' Variables for table: RevisaoGeral
  Private _Codigo_RevGer As Integer
  Private _Descricao_RevGer As String
  Private _FreqUtilizacao_RevGer As Double
  Private _AntUtilizacao_RevGer As Double
  Private _FreqDia_RevGer As Nullable(Of Integer)
  Private _AntDia_RevGer As Nullable(Of Integer)
  Private _Instrucao_RevGer As String
  Private _Anexos_RevGer As Nullable(Of Byte)
  Private _DataAlt_RevGer As Date
  Private _UsrAlt_RevGer As String

  Private cnu As _RevisaoGeral.RevisaoGeralColumnNames
End Class
