' Holds the parcel data of a proposal model as a COM-visible object, with private fields that are
' reached only through Overridable properties and with no logic of its own. Its members mirror the
' proposal log parcel class but use the _pmp suffix, add PorcParc_pmp and have no index-group
' field. The constructor also takes NumParam before NumProp, the reverse of that class. An
' instance is filled either by the parameterless constructor (all defaults) or by the full
' constructor, which routes every argument through its setter. The Nullable fields throw on read
' until they are set, and ColumnNames returns one lazily created column-name object per instance.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaModeloParcInfo
  Inherits Info

  Private _NumParam_pmp As Int16

  Private _NumProp_pmp As Integer

  Private _NumParc_pmp As Integer

  Private _Valor_pmp As Double

  ''' <summary>
  ''' This percentage is the one member the log parcel class lacks; the code stores it as given and
  ''' applies no range check or scaling.
  ''' </summary>
  Private _PorcParc_pmp As Double

  Private _PorcJuros_pmp As Double

  Private _Amort_pmp As Byte

  Private _BeginEnd_pmp As Byte

  Private _DataParc_pmp As DateTime

  Private _DataJuros_pmp As DateTime

  Private _DataReaj_pmp As DateTime

  Private _DtJurosComJuros_pmp As Byte

  Private _CodTv_pmp As String

  Private _TipoPar_pmp As String

  Private _IdxReaj_pmp As String

  Private _TipoValor_pmp As Boolean

  ''' <summary>
  ''' Kept Nullable so that a default-built object can hold "no value"; the property exposes it as a
  ''' plain DateTime.
  ''' </summary>
  Private _DataSegJuros_pmp As Nullable(Of DateTime)

  ''' <summary>
  ''' This stays empty until it is assigned, and its getter throws until then.
  ''' </summary>
  Private _PorcSegJuros_pmp As Nullable(Of Double)

  Private _CarenciaAtraso_pmp As Int16

  Private _CarenciaAtrasoCorrecao_pmp As Int16

  Private _CobrarJurosProRata_pmp As Int16

  Private _CobrarJurosProRataPrimeiroMes_pmp As Boolean

  Private _Competencia_pmp As Byte

  ''' <summary>
  ''' All fields get their type defaults, and the two Nullable fields remain empty, so reading
  ''' DataSegJuros_pmp or PorcSegJuros_pmp before setting them throws.
  ''' </summary>
  Public Sub New()
    MyBase.New()
  End Sub

  ''' <summary>
  ''' The parameter order is NumParam then NumProp, the reverse of PropostaLogParcInfo, so a caller
  ''' copying one class into the other must map arguments by name, not by position.
  ''' </summary>
  Public Sub New(ByVal NumParam_pmp As Int16, ByVal NumProp_pmp As Integer, ByVal NumParc_pmp As Integer, _
                  ByVal Valor_pmp As Double, ByVal PorcParc_pmp As Double, ByVal PorcJuros_pmp As Double, _
                  ByVal Amort_pmp As Byte, ByVal BeginEnd_pmp As Byte, ByVal DataParc_pmp As DateTime, _
                  ByVal DataJuros_pmp As DateTime, ByVal DataReaj_pmp As DateTime, ByVal DtJurosComJuros_pmp As Byte, _
                  ByVal CodTv_pmp As String, ByVal TipoPar_pmp As String, ByVal IdxReaj_pmp As String, ByVal TipoValor_pmp As Boolean, _
                  ByVal DataSegJuros_pmp As DateTime, ByVal PorcSegJuros_pmp As Double, ByVal CarenciaAtraso_pmp As Int16, _
                  ByVal CarenciaAtrasoCorrecao_pmp As Int16, ByVal CobrarJurosProRata_pmp As Int16, _
                  ByVal CobrarJurosProRataPrimeiroMes_pmp As Boolean, ByVal Competencia_pmp As Byte)

    ' Setters, not fields, receive the values, so an override of any property in a derived class
    ' runs during this constructor, before the derived constructor body.
    MyBase.New()

    ' The Me prefix picks the property over the parameter of the same name; dropping it would turn
    ' each line into a self-assignment of the parameter.
    Me.NumParam_pmp = NumParam_pmp
    Me.NumProp_pmp = NumProp_pmp
    Me.NumParc_pmp = NumParc_pmp
    Me.Valor_pmp = Valor_pmp
    Me.PorcParc_pmp = PorcParc_pmp
    Me.PorcJuros_pmp = PorcJuros_pmp
    Me.Amort_pmp = Amort_pmp
    Me.BeginEnd_pmp = BeginEnd_pmp
    Me.DataParc_pmp = DataParc_pmp
    Me.DataJuros_pmp = DataJuros_pmp
    Me.DataReaj_pmp = DataReaj_pmp
    Me.DtJurosComJuros_pmp = DtJurosComJuros_pmp
    Me.CodTv_pmp = CodTv_pmp
    Me.TipoPar_pmp = TipoPar_pmp
    Me.IdxReaj_pmp = IdxReaj_pmp
    Me.TipoValor_pmp = TipoValor_pmp
    ' Because the argument is a plain DateTime, every object built here ends with a value in the
    ' Nullable field, and the later getter is safe to call.
    Me.DataSegJuros_pmp = DataSegJuros_pmp
    Me.PorcSegJuros_pmp = PorcSegJuros_pmp
    Me.CarenciaAtraso_pmp = CarenciaAtraso_pmp
    Me.CarenciaAtrasoCorrecao_pmp = CarenciaAtrasoCorrecao_pmp
    Me.CobrarJurosProRata_pmp = CobrarJurosProRata_pmp
    Me.CobrarJurosProRataPrimeiroMes_pmp = CobrarJurosProRataPrimeiroMes_pmp
    Me.Competencia_pmp = Competencia_pmp

  End Sub

  ''' <summary>
  ''' Int16 holds -32768 to 32767, so a parameter number outside that range has to be rejected
  ''' before it reaches this setter.
  ''' </summary>
  Public Overridable Property NumParam_pmp() As Int16
    Get
      Return _NumParam_pmp
    End Get
    Set(ByVal Value As Int16)
      _NumParam_pmp = Value
    End Set
  End Property

  Public Overridable Property NumProp_pmp() As Integer
    Get
      Return _NumProp_pmp
    End Get
    Set(ByVal Value As Integer)
      _NumProp_pmp = Value
    End Set
  End Property

  Public Overridable Property NumParc_pmp() As Integer
    Get
      Return _NumParc_pmp
    End Get
    Set(ByVal Value As Integer)
      _NumParc_pmp = Value
    End Set
  End Property

  Public Overridable Property Valor_pmp() As Double
    Get
      Return _Valor_pmp
    End Get
    Set(ByVal Value As Double)
      _Valor_pmp = Value
    End Set
  End Property

  Public Overridable Property PorcParc_pmp() As Double
    Get
      Return _PorcParc_pmp
    End Get
    Set(ByVal Value As Double)
      _PorcParc_pmp = Value
    End Set
  End Property

  Public Overridable Property PorcJuros_pmp() As Double
    Get
      Return _PorcJuros_pmp
    End Get
    Set(ByVal Value As Double)
      _PorcJuros_pmp = Value
    End Set
  End Property

  ''' <summary>
  ''' The Byte-typed members here accept only 0 to 255.
  ''' </summary>
  Public Overridable Property Amort_pmp() As Byte
    Get
      Return _Amort_pmp
    End Get
    Set(ByVal Value As Byte)
      _Amort_pmp = Value
    End Set
  End Property

  Public Overridable Property BeginEnd_pmp() As Byte
    Get
      Return _BeginEnd_pmp
    End Get
    Set(ByVal Value As Byte)
      _BeginEnd_pmp = Value
    End Set
  End Property

  Public Overridable Property DataParc_pmp() As DateTime
    Get
      Return _DataParc_pmp
    End Get
    Set(ByVal Value As DateTime)
      _DataParc_pmp = Value
    End Set
  End Property

  Public Overridable Property DataJuros_pmp() As DateTime
    Get
      Return _DataJuros_pmp
    End Get
    Set(ByVal Value As DateTime)
      _DataJuros_pmp = Value
    End Set
  End Property

  Public Overridable Property DataReaj_pmp() As DateTime
    Get
      Return _DataReaj_pmp
    End Get
    Set(ByVal Value As DateTime)
      _DataReaj_pmp = Value
    End Set
  End Property

  Public Overridable Property DtJurosComJuros_pmp() As Byte
    Get
      Return _DtJurosComJuros_pmp
    End Get
    Set(ByVal Value As Byte)
      _DtJurosComJuros_pmp = Value
    End Set
  End Property

  Public Overridable Property CodTv_pmp() As String
    Get
      Return _CodTv_pmp
    End Get
    Set(ByVal Value As String)
      _CodTv_pmp = Value
    End Set
  End Property

  Public Overridable Property TipoPar_pmp() As String
    Get
      Return _TipoPar_pmp
    End Get
    Set(ByVal Value As String)
      _TipoPar_pmp = Value
    End Set
  End Property

  Public Overridable Property IdxReaj_pmp() As String
    Get
      Return _IdxReaj_pmp
    End Get
    Set(ByVal Value As String)
      _IdxReaj_pmp = Value
    End Set
  End Property

  Public Overridable Property TipoValor_pmp() As Boolean
    Get
      Return _TipoValor_pmp
    End Get
    Set(ByVal Value As Boolean)
      _TipoValor_pmp = Value
    End Set
  End Property

  Public Overridable Property DataSegJuros_pmp() As DateTime
    Get
      ' .Value throws InvalidOperationException when the field is empty, which is the state after
      ' the parameterless constructor until this setter runs.
      Return _DataSegJuros_pmp.Value
    End Get
    Set(ByVal Value As DateTime)
      ' The implicit widening to Nullable always stores a value, so nothing in this class can
      ' clear the field once it is set.
      _DataSegJuros_pmp = Value
    End Set
  End Property

  Public Overridable Property PorcSegJuros_pmp() As Double
    Get
      ' Like DataSegJuros_pmp, this throws while the field is empty, and setting 2.5 makes it
      ' return 2.5.
      Return _PorcSegJuros_pmp.Value
    End Get
    Set(ByVal Value As Double)
      _PorcSegJuros_pmp = Value
    End Set
  End Property

  Public Overridable Property CarenciaAtraso_pmp() As Int16
    Get
      Return _CarenciaAtraso_pmp
    End Get
    Set(ByVal Value As Int16)
      _CarenciaAtraso_pmp = Value
    End Set
  End Property

  Public Overridable Property CarenciaAtrasoCorrecao_pmp() As Int16
    Get
      Return _CarenciaAtrasoCorrecao_pmp
    End Get
    Set(ByVal Value As Int16)
      _CarenciaAtrasoCorrecao_pmp = Value
    End Set
  End Property

  Public Overridable Property CobrarJurosProRata_pmp() As Int16
    Get
      Return _CobrarJurosProRata_pmp
    End Get
    Set(ByVal Value As Int16)
      _CobrarJurosProRata_pmp = Value
    End Set
  End Property

  Public Overridable Property CobrarJurosProRataPrimeiroMes_pmp() As Boolean
    Get
      Return _CobrarJurosProRataPrimeiroMes_pmp
    End Get
    Set(ByVal Value As Boolean)
      _CobrarJurosProRataPrimeiroMes_pmp = Value
    End Set
  End Property

  Public Overridable Property Competencia_pmp() As Byte
    Get
      Return _Competencia_pmp
    End Get
    Set(ByVal Value As Byte)
      _Competencia_pmp = Value
    End Set
  End Property

  ''' <summary>
  ''' Private cache for ColumnNames, created per instance; Nothing until the first call.
  ''' </summary>
  Dim cjm As _PropostaModeloParc.PropostaModeloParcColumnNames

  Public Function ColumnNames() As _PropostaModeloParc.PropostaModeloParcColumnNames
    ' Lazy creation means the first call builds the column-name object and every later call on the
    ' same instance returns that identical object.
    If cjm Is Nothing Then
      cjm = New _PropostaModeloParc.PropostaModeloParcColumnNames
    End If
    Return cjm
  End Function

End Class
