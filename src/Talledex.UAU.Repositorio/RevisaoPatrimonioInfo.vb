' Holds one RevisaoPatrimonio row in thirteen properties, populated through the thirteen-argument
' constructor or one by one, and exposed to COM through an AutoDual class interface. Only
' FreqDia_RevPat and AntDia_RevPat are backed by Nullable fields. Their getters throw
' InvalidOperationException until assigned, while the other eleven properties always return a
' value, the type default on a fresh object. ColumnNames creates one
' _RevisaoPatrimonio.RevisaoPatrimonioColumnNames on first use and returns it thereafter.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoPatrimonioInfo
  Inherits Talledex.UAU.DAL.Info
  ''' <summary>
  ''' Leaves Status_RevPat False, HodoInicial_RevPat 0, DataInicial_RevPat #1/1/0001# and the
  ''' strings Nothing. FreqDia_RevPat and AntDia_RevPat must be set before they are read.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Routes every argument through the Overridable property setters, using Me. to get past the
  ''' same-named parameters. Afterwards both Nullable fields hold values, so every getter is
  ''' readable.
  ''' </summary>
  Sub New(ByVal NumPat_RevPat As Integer, ByVal CodRevGer_RevPat As Integer, ByVal FreqUtilizacao_RevPat As Double, ByVal AntUtilizacao_RevPat As Double, ByVal FreqDia_RevPat As Integer, ByVal AntDia_RevPat As Integer, ByVal Instrucao_RevPat As String, ByVal Status_RevPat As Boolean, ByVal HodoInicial_RevPat As Double, ByVal DataInicial_RevPat As Date, ByVal Anexos_RevPat As Byte, ByVal DataAlt_RevPat As Date, ByVal UsrAlt_RevPat As String)
    Me.NumPat_RevPat = NumPat_RevPat
    Me.CodRevGer_RevPat = CodRevGer_RevPat
    Me.FreqUtilizacao_RevPat = FreqUtilizacao_RevPat
    Me.AntUtilizacao_RevPat = AntUtilizacao_RevPat
    Me.FreqDia_RevPat = FreqDia_RevPat
    Me.AntDia_RevPat = AntDia_RevPat
    Me.Instrucao_RevPat = Instrucao_RevPat
    Me.Status_RevPat = Status_RevPat
    Me.HodoInicial_RevPat = HodoInicial_RevPat
    Me.DataInicial_RevPat = DataInicial_RevPat
    Me.Anexos_RevPat = Anexos_RevPat
    Me.DataAlt_RevPat = DataAlt_RevPat
    Me.UsrAlt_RevPat = UsrAlt_RevPat
  End Sub

  ' Properties for table: RevisaoPatrimonio
  Public Overridable Property NumPat_RevPat() As Integer
    Get
      Return _NumPat_RevPat
    End Get
    Set(ByVal Value As Integer)
      _NumPat_RevPat = Value
    End Set
  End Property
  Public Overridable Property CodRevGer_RevPat() As Integer
    Get
      Return _CodRevGer_RevPat
    End Get
    Set(ByVal Value As Integer)
      _CodRevGer_RevPat = Value
    End Set
  End Property
  Public Overridable Property FreqUtilizacao_RevPat() As Double
    Get
      Return _FreqUtilizacao_RevPat
    End Get
    Set(ByVal Value As Double)
      _FreqUtilizacao_RevPat = Value
    End Set
  End Property
  Public Overridable Property AntUtilizacao_RevPat() As Double
    Get
      Return _AntUtilizacao_RevPat
    End Get
    Set(ByVal Value As Double)
      _AntUtilizacao_RevPat = Value
    End Set
  End Property
  Public Overridable Property FreqDia_RevPat() As Integer
    Get
      ' Unwraps the Nullable and throws InvalidOperationException if FreqDia_RevPat has not been
      ' set since the empty constructor ran.
      Return _FreqDia_RevPat.Value
    End Get
    Set(ByVal Value As Integer)
      _FreqDia_RevPat = Value
    End Set
  End Property
  Public Overridable Property AntDia_RevPat() As Integer
    Get
      Return _AntDia_RevPat.Value
    End Get
    Set(ByVal Value As Integer)
      _AntDia_RevPat = Value
    End Set
  End Property
  Public Overridable Property Instrucao_RevPat() As String
    Get
      Return _Instrucao_RevPat
    End Get
    Set(ByVal Value As String)
      _Instrucao_RevPat = Value
    End Set
  End Property
  Public Overridable Property Status_RevPat() As Boolean
    Get
      Return _Status_RevPat
    End Get
    Set(ByVal Value As Boolean)
      _Status_RevPat = Value
    End Set
  End Property
  Public Overridable Property HodoInicial_RevPat() As Double
    Get
      Return _HodoInicial_RevPat
    End Get
    Set(ByVal Value As Double)
      _HodoInicial_RevPat = Value
    End Set
  End Property
  Public Overridable Property DataInicial_RevPat() As Date
    Get
      Return _DataInicial_RevPat
    End Get
    Set(ByVal Value As Date)
      _DataInicial_RevPat = Value
    End Set
  End Property
  Public Overridable Property Anexos_RevPat() As Byte
    Get
      ' Anexos_RevPat is a plain Byte here, whereas Anexos_RevGer in RevisaoGeralInfo is Nullable,
      ' so on a new object this returns 0 where that one throws.
      Return _Anexos_RevPat
    End Get
    Set(ByVal Value As Byte)
      _Anexos_RevPat = Value
    End Set
  End Property
  Public Overridable Property DataAlt_RevPat() As Date
    Get
      Return _DataAlt_RevPat
    End Get
    Set(ByVal Value As Date)
      _DataAlt_RevPat = Value
    End Set
  End Property
  Public Overridable Property UsrAlt_RevPat() As String
    Get
      Return _UsrAlt_RevPat
    End Get
    Set(ByVal Value As String)
      _UsrAlt_RevPat = Value
    End Set
  End Property

  Public Function ColumnNames() As _RevisaoPatrimonio.RevisaoPatrimonioColumnNames
    ' Created on the first call only; the cached cnw is returned on every later call.
    If cnw Is Nothing Then
      cnw = New _RevisaoPatrimonio.RevisaoPatrimonioColumnNames
    End If

    Return cnw
  End Function

  ' Variables for table: RevisaoPatrimonio
  Private _NumPat_RevPat As Integer
  Private _CodRevGer_RevPat As Integer
  Private _FreqUtilizacao_RevPat As Double
  Private _AntUtilizacao_RevPat As Double
  ''' <summary>
  ''' Nullable so the day-count fields can start empty. The setters always supply a value, so once
  ''' set they cannot be emptied again.
  ''' </summary>
  Private _FreqDia_RevPat As Nullable(Of Integer)
  Private _AntDia_RevPat As Nullable(Of Integer)
  Private _Instrucao_RevPat As String
  ''' <summary>
  ''' Stored as a Boolean, so Status_RevPat has exactly two states, unlike the Byte status fields of
  ''' RevisaoProgramadaInfo and ReservaInfo.
  ''' </summary>
  Private _Status_RevPat As Boolean
  Private _HodoInicial_RevPat As Double
  Private _DataInicial_RevPat As Date
  Private _Anexos_RevPat As Byte
  Private _DataAlt_RevPat As Date
  Private _UsrAlt_RevPat As String

  Private cnw As _RevisaoPatrimonio.RevisaoPatrimonioColumnNames
End Class
