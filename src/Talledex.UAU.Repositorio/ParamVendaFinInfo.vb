' Carries nineteen parameter values (integers, Byte settings, Double rates, a date and two
' strings) as a COM-visible data object derived from Info. Either the nineteen-argument
' constructor or the setters after the empty constructor fill the Protected fields. Each
' constructor argument passes through its Overridable property. Only IdHistorico_pvf is stored as
' a nullable, which governs when its getter can be read. ColumnNames lazily builds a column-names
' object from the ParamVendaFin contract and caches it.
Option Explicit On
Imports Talledex.UAU.DAL
Imports System
Imports _ParamVendaFin = Talledex.UAU.ContratoServico.ParamVendaFin
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated COM interface with these properties and ColumnNames, for both early
''' and late binding.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParamVendaFinInfo
Inherits Info
#Region "Atributos"
Protected _NumParam_pvf As Integer
''' <summary>
''' Short limits the value to -32768 through 32767.
''' </summary>
Protected _Empresa_pvf As Short
''' <summary>
''' String fields start as Nothing after the empty constructor, and their getters return Nothing
''' unchanged.
''' </summary>
Protected _Obra_pvf As String
Protected _NumVend_pvf As Integer
''' <summary>
''' This field and the other Byte fields hold 0 to 255; the class adds no further range check.
''' </summary>
Protected _CobrarMulta_pvf As Byte
Protected _CobrarJurosAtr_pvf As Byte
Protected _CobrarCorrecao_pvf As Byte
Protected _CobrarJurosProRataPrimeiroMes_pvf As Byte
Protected _CobrarJurosProRata_pvf As Byte
''' <summary>
''' Double rates are stored exactly as given, with no rounding or bounds applied here.
''' </summary>
Protected _JurosParc_pvf As Double
''' <summary>
''' This is the only nullable field in the class. Only the empty constructor leaves it without a
''' value, because the full constructor takes a plain Integer.
''' </summary>
Protected _IdHistorico_pvf As System.Nullable(Of Integer)
Protected _AmortParc_pvf As Byte
Protected _BegEndParc_pvf As Byte
Protected _DtJurosComJuros_pvf As Byte
Protected _CarenciaAtraso_pvf As Double
Protected _CarenciaAtrasoCorrecao_pvf As Double
''' <summary>
''' This is a plain DateTime, so an instance whose date was never set holds DateTime's default
''' rather than no value.
''' </summary>
Protected _DtIdxParc_pvf As DateTime
Protected _IdxReaj_pvf As String
Protected _PorcSegJuros_pvf As Double
'Acesso a colunas
Private cev As _ParamVendaFin.ParamVendaFinColumnNames
#End Region

''' <summary>
''' Leaves _IdHistorico_pvf without a value, so IdHistorico_pvf must be set before it is read. The
''' numeric fields stay at zero.
''' </summary>
Public Sub New()
End Sub

Public Sub New(
        ByVal NumParam_pvf As Integer _
        , ByVal Empresa_pvf As Short _
        , ByVal Obra_pvf As String _
        , ByVal NumVend_pvf As Integer _
        , ByVal CobrarMulta_pvf As Byte _
        , ByVal CobrarJurosAtr_pvf As Byte _
        , ByVal CobrarCorrecao_pvf As Byte _
        , ByVal CobrarJurosProRataPrimeiroMes_pvf As Byte _
        , ByVal CobrarJurosProRata_pvf As Byte _
        , ByVal JurosParc_pvf As Double _
        , ByVal IdHistorico_pvf As Integer _
        , ByVal AmortParc_pvf As Byte _
        , ByVal BegEndParc_pvf As Byte _
        , ByVal DtJurosComJuros_pvf As Byte _
        , ByVal CarenciaAtraso_pvf As Double _
        , ByVal CarenciaAtrasoCorrecao_pvf As Double _
        , ByVal DtIdxParc_pvf As DateTime _
        , ByVal IdxReaj_pvf As String _
        , ByVal PorcSegJuros_pvf As Double _
        )
    ' Each argument passes through its Overridable property, so a subclass setter override runs
    ' during construction.
    Me.NumParam_pvf = NumParam_pvf
    Me.Empresa_pvf = Empresa_pvf
    Me.Obra_pvf = Obra_pvf
    Me.NumVend_pvf = NumVend_pvf
    Me.CobrarMulta_pvf = CobrarMulta_pvf
    Me.CobrarJurosAtr_pvf = CobrarJurosAtr_pvf
    Me.CobrarCorrecao_pvf = CobrarCorrecao_pvf
    Me.CobrarJurosProRataPrimeiroMes_pvf = CobrarJurosProRataPrimeiroMes_pvf
    Me.CobrarJurosProRata_pvf = CobrarJurosProRata_pvf
    Me.JurosParc_pvf = JurosParc_pvf
    ' The setter wraps the Integer argument into the nullable field, so after this constructor the
    ' field always has a value.
    Me.IdHistorico_pvf = IdHistorico_pvf
    Me.AmortParc_pvf = AmortParc_pvf
    Me.BegEndParc_pvf = BegEndParc_pvf
    Me.DtJurosComJuros_pvf = DtJurosComJuros_pvf
    Me.CarenciaAtraso_pvf = CarenciaAtraso_pvf
    Me.CarenciaAtrasoCorrecao_pvf = CarenciaAtrasoCorrecao_pvf
    Me.DtIdxParc_pvf = DtIdxParc_pvf
    Me.IdxReaj_pvf = IdxReaj_pvf
    Me.PorcSegJuros_pvf = PorcSegJuros_pvf
End Sub
#Region " Propriedades "


Public Overridable Property NumParam_pvf() As Integer
    Get
        Return _NumParam_pvf
    End Get
    Set(ByVal Value As Integer)

        _NumParam_pvf = Value
    End Set
End Property


Public Overridable Property Empresa_pvf() As Short
    Get
        Return _Empresa_pvf
    End Get
    Set(ByVal Value As Short)

        _Empresa_pvf = Value
    End Set
End Property


Public Overridable Property Obra_pvf() As String
    Get
        Return _Obra_pvf
    End Get
    Set(ByVal Value As String)

        _Obra_pvf = Value
    End Set
End Property


Public Overridable Property NumVend_pvf() As Integer
    Get
        Return _NumVend_pvf
    End Get
    Set(ByVal Value As Integer)

        _NumVend_pvf = Value
    End Set
End Property


Public Overridable Property CobrarMulta_pvf() As Byte
    Get
        Return _CobrarMulta_pvf
    End Get
    Set(ByVal Value As Byte)

        _CobrarMulta_pvf = Value
    End Set
End Property


Public Overridable Property CobrarJurosAtr_pvf() As Byte
    Get
        Return _CobrarJurosAtr_pvf
    End Get
    Set(ByVal Value As Byte)

        _CobrarJurosAtr_pvf = Value
    End Set
End Property


Public Overridable Property CobrarCorrecao_pvf() As Byte
    Get
        Return _CobrarCorrecao_pvf
    End Get
    Set(ByVal Value As Byte)

        _CobrarCorrecao_pvf = Value
    End Set
End Property


Public Overridable Property CobrarJurosProRataPrimeiroMes_pvf() As Byte
    Get
        Return _CobrarJurosProRataPrimeiroMes_pvf
    End Get
    Set(ByVal Value As Byte)

        _CobrarJurosProRataPrimeiroMes_pvf = Value
    End Set
End Property


Public Overridable Property CobrarJurosProRata_pvf() As Byte
    Get
        Return _CobrarJurosProRata_pvf
    End Get
    Set(ByVal Value As Byte)

        _CobrarJurosProRata_pvf = Value
    End Set
End Property


Public Overridable Property JurosParc_pvf() As Double
    Get
        Return _JurosParc_pvf
    End Get
    Set(ByVal Value As Double)

        _JurosParc_pvf = Value
    End Set
End Property


''' <summary>
''' Exposes the nullable field as a plain Integer. The getter reads .Value, which raises
''' InvalidOperationException while no value is stored. For example, after IdHistorico_pvf = 7 it
''' returns 7.
''' </summary>
Public Overridable Property IdHistorico_pvf() As Integer
    Get
        Return _IdHistorico_pvf.Value
    End Get
    Set(ByVal Value As Integer)

        ' Assigning an Integer always stores a value, and this property offers no way to make the
        ' field empty again.
        _IdHistorico_pvf = Value
    End Set
End Property


Public Overridable Property AmortParc_pvf() As Byte
    Get
        Return _AmortParc_pvf
    End Get
    Set(ByVal Value As Byte)

        _AmortParc_pvf = Value
    End Set
End Property


Public Overridable Property BegEndParc_pvf() As Byte
    Get
        Return _BegEndParc_pvf
    End Get
    Set(ByVal Value As Byte)

        _BegEndParc_pvf = Value
    End Set
End Property


Public Overridable Property DtJurosComJuros_pvf() As Byte
    Get
        Return _DtJurosComJuros_pvf
    End Get
    Set(ByVal Value As Byte)

        _DtJurosComJuros_pvf = Value
    End Set
End Property


Public Overridable Property CarenciaAtraso_pvf() As Double
    Get
        Return _CarenciaAtraso_pvf
    End Get
    Set(ByVal Value As Double)

        _CarenciaAtraso_pvf = Value
    End Set
End Property


Public Overridable Property CarenciaAtrasoCorrecao_pvf() As Double
    Get
        Return _CarenciaAtrasoCorrecao_pvf
    End Get
    Set(ByVal Value As Double)

        _CarenciaAtrasoCorrecao_pvf = Value
    End Set
End Property


Public Overridable Property DtIdxParc_pvf() As DateTime
    Get
        Return _DtIdxParc_pvf
    End Get
    Set(ByVal Value As DateTime)

        _DtIdxParc_pvf = Value
    End Set
End Property


Public Overridable Property IdxReaj_pvf() As String
    Get
        Return _IdxReaj_pvf
    End Get
    Set(ByVal Value As String)

        _IdxReaj_pvf = Value
    End Set
End Property


Public Overridable Property PorcSegJuros_pvf() As Double
    Get
        Return _PorcSegJuros_pvf
    End Get
    Set(ByVal Value As Double)

        _PorcSegJuros_pvf = Value
    End Set
End Property

#End Region

''' <summary>
''' cev is built once per instance on the first call, and later calls return that same object.
''' </summary>
Public Function ColumnNames() As _ParamVendaFin.ParamVendaFinColumnNames
    If cev Is Nothing Then
        cev = New _ParamVendaFin.ParamVendaFinColumnNames
    End If
    Return cev
End Function
End Class
