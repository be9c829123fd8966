' Holds one row of proposal parcel log data as a COM-visible object: private fields are read and
' written only through matching Overridable properties, and no calculation happens here. The
' AutoDual attribute makes the runtime expose a dual class interface to COM clients, so property
' order and signatures are part of what those clients bind to. There are two ways to fill an
' instance: the parameterless constructor leaves every field at its type default, and the full
' constructor pushes each argument through its property setter. The two Nullable fields behave
' differently from the rest, and ColumnNames hands out one cached column-name object per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaLogParcInfo
    Inherits Info

    Private _NumProp_plp As Integer

    Private _NumParam_plp As Int16

    Private _TipoPar_plp As String

    Private _NumParc_plp As Integer

    Private _Valor_plp As Double

    Private _PorcJuros_plp As Double

    Private _CodTv_plp As String

    Private _IdxReaj_plp As String

    Private _Amort_plp As Byte

    Private _BeginEnd_plp As Byte

    Private _DataParc_plp As DateTime

    Private _DataJuros_plp As DateTime

    Private _DataReaj_plp As DateTime

    Private _DtJurosComJuros_plp As Byte

    Private _GrupoIdx_plp As Int16

    Private _TipoValor_plp As Boolean

    ''' <summary>
    ''' Nullable so that "no value" can be told apart from a real date; it stays empty until the
    ''' constructor or the setter assigns it.
    ''' </summary>
    Private _DataSegJuros_plp As Nullable(Of DateTime)

    ''' <summary>
    ''' Like the date above, this stays empty on a default-built object, and reading the property
    ''' while it is empty throws.
    ''' </summary>
    Private _PorcSegJuros_plp As Nullable(Of Double)

    Private _CarenciaAtraso_plp As Int16

    Private _CarenciaAtrasoCorrecao_plp As Int16

    Private _CobrarJurosProRata_plp As Int16

    Private _CobrarJurosProRataPrimeiroMes_plp As Boolean

    Private _Competencia_plp As Byte

    ''' <summary>
    ''' Leaves every field at its default, so numbers are 0, strings are Nothing, dates are
    ''' DateTime.MinValue and both Nullable fields have no value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(NumProp_plp As Integer, NumParam_plp As Short, TipoPar_plp As String, NumParc_plp As Integer, Valor_plp As Double, PorcJuros_plp As Double, _
                   CodTv_plp As String, IdxReaj_plp As String, Amort_plp As Byte, BeginEnd_plp As Byte, DataParc_plp As Date, DataJuros_plp As Date, _
                   DataReaj_plp As Date, DtJurosComJuros_plp As Byte, GrupoIdx_plp As Short, TipoValor_plp As Boolean, DataSegJuros_plp As Date, PorcSegJuros_plp As Double, _
                   CarenciaAtraso_plp As Short, CarenciaAtrasoCorrecao_plp As Short, CobrarJurosProRata_plp As Short, CobrarJurosProRataPrimeiroMes_plp As Boolean, Competencia_plp As Byte)

        ' Assignments go through the Overridable properties, not the fields, so a derived class
        ' that overrides a setter has it run here, before its own constructor body.
        MyBase.New()

        ' Each parameter has the same name as its property, so the Me qualifier is required;
        ' without it the line would assign the parameter to itself and leave the field untouched.
        Me.NumProp_plp = NumProp_plp
        Me.NumParam_plp = NumParam_plp
        Me.TipoPar_plp = TipoPar_plp
        Me.NumParc_plp = NumParc_plp
        Me.Valor_plp = Valor_plp
        Me.PorcJuros_plp = PorcJuros_plp
        Me.CodTv_plp = CodTv_plp
        Me.IdxReaj_plp = IdxReaj_plp
        Me.Amort_plp = Amort_plp
        Me.BeginEnd_plp = BeginEnd_plp
        Me.DataParc_plp = DataParc_plp
        Me.DataJuros_plp = DataJuros_plp
        Me.DataReaj_plp = DataReaj_plp
        Me.DtJurosComJuros_plp = DtJurosComJuros_plp
        Me.GrupoIdx_plp = GrupoIdx_plp
        Me.TipoValor_plp = TipoValor_plp
        ' Both Nullable fields arrive here as plain Date and Double, so an object built by this
        ' constructor always has values in them and their getters do not throw.
        Me.DataSegJuros_plp = DataSegJuros_plp
        Me.PorcSegJuros_plp = PorcSegJuros_plp
        Me.CarenciaAtraso_plp = CarenciaAtraso_plp
        Me.CarenciaAtrasoCorrecao_plp = CarenciaAtrasoCorrecao_plp
        Me.CobrarJurosProRata_plp = CobrarJurosProRata_plp
        Me.CobrarJurosProRataPrimeiroMes_plp = CobrarJurosProRataPrimeiroMes_plp
        Me.Competencia_plp = Competencia_plp

    End Sub

    Public Overridable Property NumProp_plp As Integer
        Get
            Return _NumProp_plp
        End Get
        Set(Value As Integer)
            _NumProp_plp = Value
        End Set
    End Property

    ''' <summary>
    ''' Int16 limits the value to the range -32768 to 32767, which is narrower than the Integer used
    ''' for NumProp_plp.
    ''' </summary>
    Public Overridable Property NumParam_plp As Int16
        Get
            Return _NumParam_plp
        End Get
        Set(Value As Int16)
            _NumParam_plp = Value
        End Set
    End Property

    Public Overridable Property TipoPar_plp As String
        Get
            Return _TipoPar_plp
        End Get
        Set(Value As String)
            _TipoPar_plp = Value
        End Set
    End Property

    Public Overridable Property NumParc_plp As Integer
        Get
            Return _NumParc_plp
        End Get
        Set(Value As Integer)
            _NumParc_plp = Value
        End Set
    End Property

    Public Overridable Property Valor_plp As Double
        Get
            Return _Valor_plp
        End Get
        Set(Value As Double)
            _Valor_plp = Value
        End Set
    End Property

    Public Overridable Property PorcJuros_plp As Double
        Get
            Return _PorcJuros_plp
        End Get
        Set(Value As Double)
            _PorcJuros_plp = Value
        End Set
    End Property

    Public Overridable Property CodTv_plp As String
        Get
            Return _CodTv_plp
        End Get
        Set(Value As String)
            _CodTv_plp = Value
        End Set
    End Property

    Public Overridable Property IdxReaj_plp As String
        Get
            Return _IdxReaj_plp
        End Get
        Set(Value As String)
            _IdxReaj_plp = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte fields (Amort, BeginEnd, DtJurosComJuros, Competencia) accept only 0 to 255; a
    ''' CByte conversion of 256 in a caller throws OverflowException before the setter is reached.
    ''' </summary>
    Public Overridable Property Amort_plp As Byte
        Get
            Return _Amort_plp
        End Get
        Set(Value As Byte)
            _Amort_plp = Value
        End Set
    End Property

    Public Overridable Property BeginEnd_plp As Byte
        Get
            Return _BeginEnd_plp
        End Get
        Set(Value As Byte)
            _BeginEnd_plp = Value
        End Set
    End Property

    Public Overridable Property DataParc_plp As Date
        Get
            Return _DataParc_plp
        End Get
        Set(Value As Date)
            _DataParc_plp = Value
        End Set
    End Property

    Public Overridable Property DataJuros_plp As Date
        Get
            Return _DataJuros_plp
        End Get
        Set(Value As Date)
            _DataJuros_plp = Value
        End Set
    End Property

    Public Overridable Property DataReaj_plp As Date
        Get
            Return _DataReaj_plp
        End Get
        Set(Value As Date)
            _DataReaj_plp = Value
        End Set
    End Property

    Public Overridable Property DtJurosComJuros_plp As Byte
        Get
            Return _DtJurosComJuros_plp
        End Get
        Set(Value As Byte)
            _DtJurosComJuros_plp = Value
        End Set
    End Property

    Public Overridable Property GrupoIdx_plp As Short
        Get
            Return _GrupoIdx_plp
        End Get
        Set(Value As Short)
            _GrupoIdx_plp = Value
        End Set
    End Property

    Public Overridable Property TipoValor_plp As Boolean
        Get
            Return _TipoValor_plp
        End Get
        Set(Value As Boolean)
            _TipoValor_plp = Value
        End Set
    End Property

    Public Overridable Property DataSegJuros_plp As Date
        Get
            ' Nullable.Value throws InvalidOperationException when the field is empty, for example
            ' on an object from the parameterless constructor whose setter was never called.
            Return _DataSegJuros_plp.Value
        End Get
        Set(Value As Date)
            ' The Date is widened implicitly to Nullable(Of DateTime), so after any set the field
            ' has a value, and this property can never put it back to empty.
            _DataSegJuros_plp = Value
        End Set
    End Property

    Public Overridable Property PorcSegJuros_plp As Double
        Get
            ' This follows the same rule as DataSegJuros_plp: on a fresh default object this
            ' throws, and after setting 1.5 it returns 1.5.
            Return _PorcSegJuros_plp.Value
        End Get
        Set(Value As Double)
            _PorcSegJuros_plp = Value
        End Set
    End Property

    Public Overridable Property CarenciaAtraso_plp As Short
        Get
            Return _CarenciaAtraso_plp
        End Get
        Set(Value As Short)
            _CarenciaAtraso_plp = Value
        End Set
    End Property

    Public Overridable Property CarenciaAtrasoCorrecao_plp As Short
        Get
            Return _CarenciaAtrasoCorrecao_plp
        End Get
        Set(Value As Short)
            _CarenciaAtrasoCorrecao_plp = Value
        End Set
    End Property

    Public Overridable Property CobrarJurosProRata_plp As Short
        Get
            Return _CobrarJurosProRata_plp
        End Get
        Set(Value As Short)
            _CobrarJurosProRata_plp = Value
        End Set
    End Property

    Public Overridable Property CobrarJurosProRataPrimeiroMes_plp As Boolean
        Get
            Return _CobrarJurosProRataPrimeiroMes_plp
        End Get
        Set(Value As Boolean)
            _CobrarJurosProRataPrimeiroMes_plp = Value
        End Set
    End Property

    Public Overridable Property Competencia_plp As Byte
        Get
            Return _Competencia_plp
        End Get
        Set(Value As Byte)
            _Competencia_plp = Value
        End Set
    End Property

    ''' <summary>
    ''' This is private per-instance state; it starts as Nothing and is filled only by ColumnNames.
    ''' </summary>
    Dim cjl As _PropostaLogParc.PropostaLogParcColumnNames

    Public Function ColumnNames() As _PropostaLogParc.PropostaLogParcColumnNames

        ' Creates the column-name object on first use and returns that same instance on every
        ' later call, so callers on one Info share it and each Info has its own.
        If cjl Is Nothing Then
            cjl = New _PropostaLogParc.PropostaLogParcColumnNames()

        End If

        Return cjl

    End Function

End Class
