' Holds one RevisaoProgramada row in fourteen properties, filled through the fourteen-argument
' constructor or one at a time, and exposed to COM through AutoDual. The eight backing fields from
' Prioridade_RevProg through Status_RevProg are Nullable, so their getters unwrap with .Value and
' throw InvalidOperationException until assigned. NumPat_RevProg, CodRevPat_RevProg, Num_RevProg,
' Programacao_RevProg, DataAlt_RevProg and UsrAlt_RevProg use plain fields and always return a
' value. ColumnNames lazily creates and caches a _RevisaoProgramada.RevisaoProgramadaColumnNames.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface( _
 System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoProgramadaInfo
  Inherits Talledex.UAU.DAL.Info
  ''' <summary>
  ''' A new object from here reads 0 for NumPat_RevProg, CodRevPat_RevProg, Num_RevProg and
  ''' Programacao_RevProg, but throws on any of the eight Nullable-backed properties until it is
  ''' set.
  ''' </summary>
  Sub New()
  End Sub

  ''' <summary>
  ''' Assigns through the Overridable properties. DataInicio_RevProg and DataTermino_RevProg are
  ''' Date parameters, so passing Nothing stores #1/1/0001# as a present value, and those getters
  ''' then return that date instead of throwing.
  ''' </summary>
  Sub New(ByVal NumPat_RevProg As Integer, ByVal CodRevPat_RevProg As Integer, ByVal Num_RevProg As Integer, ByVal Programacao_RevProg As Byte, ByVal Prioridade_RevProg As Integer, ByVal DataPrevista_RevProg As Date, ByVal DataInicio_RevProg As Date, ByVal DataTermino_RevProg As Date, ByVal HodometroParada_RevProg As Double, ByVal HodometroRetorno_RevProg As Double, ByVal ValorPrevisto_RevProg As Double, ByVal Status_RevProg As Byte, ByVal DataAlt_RevProg As Date, ByVal UsrAlt_RevProg As String)
    Me.NumPat_RevProg = NumPat_RevProg
    Me.CodRevPat_RevProg = CodRevPat_RevProg
    Me.Num_RevProg = Num_RevProg
    Me.Programacao_RevProg = Programacao_RevProg
    Me.Prioridade_RevProg = Prioridade_RevProg
    Me.DataPrevista_RevProg = DataPrevista_RevProg
    Me.DataInicio_RevProg = DataInicio_RevProg
    Me.DataTermino_RevProg = DataTermino_RevProg
    Me.HodometroParada_RevProg = HodometroParada_RevProg
    Me.HodometroRetorno_RevProg = HodometroRetorno_RevProg
    Me.ValorPrevisto_RevProg = ValorPrevisto_RevProg
    Me.Status_RevProg = Status_RevProg
    Me.DataAlt_RevProg = DataAlt_RevProg
    Me.UsrAlt_RevProg = UsrAlt_RevProg
  End Sub

  ' Properties for table: RevisaoProgramada
  Public Overridable Property NumPat_RevProg() As Integer
    Get
      Return _NumPat_RevProg
    End Get
    Set(ByVal Value As Integer)
      _NumPat_RevProg = Value
    End Set
  End Property
  Public Overridable Property CodRevPat_RevProg() As Integer
    Get
      Return _CodRevPat_RevProg
    End Get
    Set(ByVal Value As Integer)
      _CodRevPat_RevProg = Value
    End Set
  End Property
  Public Overridable Property Num_RevProg() As Integer
    Get
      Return _Num_RevProg
    End Get
    Set(ByVal Value As Integer)
      _Num_RevProg = Value
    End Set
  End Property
  Public Overridable Property Programacao_RevProg() As Byte
    Get
      Return _Programacao_RevProg
    End Get
    Set(ByVal Value As Byte)
      _Programacao_RevProg = Value
    End Set
  End Property
  Public Overridable Property Prioridade_RevProg() As Integer
    Get
      Return _Prioridade_RevProg.Value
    End Get
    Set(ByVal Value As Integer)
      _Prioridade_RevProg = Value
    End Set
  End Property
  Public Overridable Property DataPrevista_RevProg() As Date
    Get
      ' Unwraps the Nullable. The three Nullable-backed Date properties here share this rule, so
      ' each must be set before it is read.
      Return _DataPrevista_RevProg.Value
    End Get
    Set(ByVal Value As Date)
      _DataPrevista_RevProg = Value
    End Set
  End Property
  Public Overridable Property DataInicio_RevProg() As Date
    Get
      Return _DataInicio_RevProg.Value
    End Get
    Set(ByVal Value As Date)
      _DataInicio_RevProg = Value
    End Set
  End Property
  Public Overridable Property DataTermino_RevProg() As Date
    Get
      Return _DataTermino_RevProg.Value
    End Get
    Set(ByVal Value As Date)
      _DataTermino_RevProg = Value
    End Set
  End Property
  Public Overridable Property HodometroParada_RevProg() As Double
    Get
      Return _HodometroParada_RevProg.Value
    End Get
    Set(ByVal Value As Double)
      ' Assigning a Double to the Nullable field always sets HasValue to True, so after any
      ' assignment the getter returns the stored number.
      _HodometroParada_RevProg = Value
    End Set
  End Property
  Public Overridable Property HodometroRetorno_RevProg() As Double
    Get
      Return _HodometroRetorno_RevProg.Value
    End Get
    Set(ByVal Value As Double)
      _HodometroRetorno_RevProg = Value
    End Set
  End Property
  Public Overridable Property ValorPrevisto_RevProg() As Double
    Get
      Return _ValorPrevisto_RevProg.Value
    End Get
    Set(ByVal Value As Double)
      _ValorPrevisto_RevProg = Value
    End Set
  End Property
  Public Overridable Property Status_RevProg() As Byte
    Get
      ' Status_RevProg is a Nullable Byte here, while Status_rsv in ReservaInfo is a plain Byte,
      ' so only this one can throw on read.
      Return _Status_RevProg.Value
    End Get
    Set(ByVal Value As Byte)
      _Status_RevProg = Value
    End Set
  End Property
  Public Overridable Property DataAlt_RevProg() As Date
    Get
      ' DataAlt_RevProg is a plain Date, so it reads #1/1/0001# rather than throwing when never
      ' set.
      Return _DataAlt_RevProg
    End Get
    Set(ByVal Value As Date)
      _DataAlt_RevProg = Value
    End Set
  End Property
  Public Overridable Property UsrAlt_RevProg() As String
    Get
      Return _UsrAlt_RevProg
    End Get
    Set(ByVal Value As String)
      _UsrAlt_RevProg = Value
    End Set
  End Property

  Public Function ColumnNames() As _RevisaoProgramada.RevisaoProgramadaColumnNames
    ' Created on the first call and cached in cnx; every later call returns the same instance.
    If cnx Is Nothing Then
      cnx = New _RevisaoProgramada.RevisaoProgramadaColumnNames
    End If

    Return cnx
  End Function

  ' Variables for table: RevisaoProgramada
  Private _NumPat_RevProg As Integer
  Private _CodRevPat_RevProg As Integer
  Private _Num_RevProg As Integer
  Private _Programacao_RevProg As Byte
  Private _Prioridade_RevProg As Nullable(Of Integer)
  Private _DataPrevista_RevProg As Nullable(Of Date)
  Private _DataInicio_RevProg As Nullable(Of Date)
  Private _DataTermino_RevProg As Nullable(Of Date)
  Private _HodometroParada_RevProg As Nullable(Of Double)
  Private _HodometroRetorno_RevProg As Nullable(Of Double)
  Private _ValorPrevisto_RevProg As Nullable(Of Double)
  ''' <summary>
  ''' Nullable so an unassigned status is distinct from 0. Through the properties, that difference
  ''' shows only as an exception on read.
  ''' </summary>
  Private _Status_RevProg As Nullable(Of Byte)
  Private _DataAlt_RevProg As Date
  Private _UsrAlt_RevProg As String

  Private cnx As _RevisaoProgramada.RevisaoProgramadaColumnNames
End Class
