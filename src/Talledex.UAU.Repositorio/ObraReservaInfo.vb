' Groups eighteen reservation-related settings of one obra in a mutable object on the DAL Info
' base class. Values are filled either by the eighteen-argument constructor, which routes each
' through its overridable setter, or property by property after the empty constructor. Six fields
' are Nullable behind non-nullable properties: NumReservaConsec_obrv, NumMaxReservaAtiva_obrv and
' the four Porc fields. Those six fail on read until assigned, while every other field reads its
' type default. ColumnNames lazily creates and caches one column-names object.
#Region " ObraReservaInfo "
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraReservaInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Remains Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _ObraReserva.ObraReservaColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The eighteen arguments are positional and several share a type: four Doubles in a row, and
    ''' six trailing Strings for the entrada and saida triples. Swapping two of them therefore
    ''' compiles without complaint. The constructor fills every Nullable field, so all getters are
    ''' readable afterwards.
    ''' </summary>
    Public Sub New(ByVal Empresa_obrv As Int16, ByVal Obra_obrv As String, ByVal PeriodoReserva_obrv As Int32, ByVal FilaDeReserva_obrv As Boolean, ByVal NumReservaConsec_obrv As Byte, ByVal TempoNovaReserva_obrv As Int16, ByVal PorcMaxDescProposta_obrv As Double, ByVal PorcOportunidade_obrv As Double, ByVal PorcEntrega_obrv As Double, ByVal PorcMaxDifVPL_obrv As Double, ByVal MultiReserva_obrv As Byte, ByVal NumMaxReservaAtiva_obrv As Byte, ByVal CAPEntradaReceb_obrv As String, ByVal CodCategFinanEntReceb_obrv As String, ByVal CodHistPadraoEntReceb_obrv As String, ByVal CAPSaidaReceb_obrv As String, ByVal CodCategFinanSaiReceb_obrv As String, ByVal CodHistPadraoSaiReceb_obrv As String)
        Me.Empresa_obrv = Empresa_obrv
        Me.Obra_obrv = Obra_obrv
        Me.PeriodoReserva_obrv = PeriodoReserva_obrv
        Me.FilaDeReserva_obrv = FilaDeReserva_obrv
        Me.NumReservaConsec_obrv = NumReservaConsec_obrv
        Me.TempoNovaReserva_obrv = TempoNovaReserva_obrv
        Me.PorcMaxDescProposta_obrv = PorcMaxDescProposta_obrv
        Me.PorcOportunidade_obrv = PorcOportunidade_obrv
        Me.PorcEntrega_obrv = PorcEntrega_obrv
        Me.PorcMaxDifVPL_obrv = PorcMaxDifVPL_obrv
        Me.MultiReserva_obrv = MultiReserva_obrv
        Me.NumMaxReservaAtiva_obrv = NumMaxReservaAtiva_obrv
        Me.CAPEntradaReceb_obrv = CAPEntradaReceb_obrv
        Me.CodCategFinanEntReceb_obrv = CodCategFinanEntReceb_obrv
        Me.CodHistPadraoEntReceb_obrv = CodHistPadraoEntReceb_obrv
        Me.CAPSaidaReceb_obrv = CAPSaidaReceb_obrv
        Me.CodCategFinanSaiReceb_obrv = CodCategFinanSaiReceb_obrv
        Me.CodHistPadraoSaiReceb_obrv = CodHistPadraoSaiReceb_obrv
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_obrv As Int16
    Public Overridable Property Empresa_obrv() As Int16
        Get
            Return _Empresa_obrv
        End Get
        Set(ByVal Value As Int16)
            _Empresa_obrv = Value
        End Set
    End Property
    Private _Obra_obrv As String
    Public Overridable Property Obra_obrv() As String
        Get
            Return _Obra_obrv
        End Get
        Set(ByVal Value As String)
            _Obra_obrv = Value
        End Set
    End Property
    ''' <summary>
    ''' PeriodoReserva_obrv is Int32, unlike TempoNovaReserva_obrv, which is Int16 and tops out at
    ''' 32767. Both read 0 when unset.
    ''' </summary>
    Private _PeriodoReserva_obrv As Int32
    Public Overridable Property PeriodoReserva_obrv() As Int32
        Get
            Return _PeriodoReserva_obrv
        End Get
        Set(ByVal Value As Int32)
            _PeriodoReserva_obrv = Value
        End Set
    End Property
    Private _FilaDeReserva_obrv As Boolean
    Public Overridable Property FilaDeReserva_obrv() As Boolean
        Get
            Return _FilaDeReserva_obrv
        End Get
        Set(ByVal Value As Boolean)
            _FilaDeReserva_obrv = Value
        End Set
    End Property
    ''' <summary>
    ''' Byte range is 0 to 255. The field is empty after the parameterless constructor, so reading
    ''' NumReservaConsec_obrv then fails, while the neighbouring Boolean FilaDeReserva_obrv just
    ''' reads False.
    ''' </summary>
    Private _NumReservaConsec_obrv As Nullable(Of Byte)
    Public Overridable Property NumReservaConsec_obrv() As Byte
        Get
            Return _NumReservaConsec_obrv
        End Get
        Set(ByVal Value As Byte)
            _NumReservaConsec_obrv = Value
        End Set
    End Property
    Private _TempoNovaReserva_obrv As Int16
    Public Overridable Property TempoNovaReserva_obrv() As Int16
        Get
            Return _TempoNovaReserva_obrv
        End Get
        Set(ByVal Value As Int16)
            _TempoNovaReserva_obrv = Value
        End Set
    End Property
    ''' <summary>
    ''' The four percentage fields from here on all use Nullable(Of Double), and each must be
    ''' assigned before it is read. Assigning 0 counts as a value, so the difference between 0.0 and
    ''' never-set is visible only inside this class, through the private field.
    ''' </summary>
    Private _PorcMaxDescProposta_obrv As Nullable(Of Double)
    Public Overridable Property PorcMaxDescProposta_obrv() As Double
        Get
            Return _PorcMaxDescProposta_obrv
        End Get
        Set(ByVal Value As Double)
            _PorcMaxDescProposta_obrv = Value
        End Set
    End Property
    Private _PorcOportunidade_obrv As Nullable(Of Double)
    Public Overridable Property PorcOportunidade_obrv() As Double
        Get
            Return _PorcOportunidade_obrv
        End Get
        Set(ByVal Value As Double)
            _PorcOportunidade_obrv = Value
        End Set
    End Property
    Private _PorcEntrega_obrv As Nullable(Of Double)
    Public Overridable Property PorcEntrega_obrv() As Double
        Get
            Return _PorcEntrega_obrv
        End Get
        Set(ByVal Value As Double)
            _PorcEntrega_obrv = Value
        End Set
    End Property
    Private _PorcMaxDifVPL_obrv As Nullable(Of Double)
    Public Overridable Property PorcMaxDifVPL_obrv() As Double
        Get
            Return _PorcMaxDifVPL_obrv
        End Get
        Set(ByVal Value As Double)
            _PorcMaxDifVPL_obrv = Value
        End Set
    End Property
    ''' <summary>
    ''' MultiReserva_obrv is a plain Byte and reads 0 when unset, whereas NumMaxReservaAtiva_obrv
    ''' just below is Nullable and fails when read unset.
    ''' </summary>
    Private _MultiReserva_obrv As Byte
    Public Overridable Property MultiReserva_obrv() As Byte
        Get
            Return _MultiReserva_obrv
        End Get
        Set(ByVal Value As Byte)
            _MultiReserva_obrv = Value
        End Set
    End Property
    Private _NumMaxReservaAtiva_obrv As Nullable(Of Byte)
    Public Overridable Property NumMaxReservaAtiva_obrv() As Byte
        Get
            Return _NumMaxReservaAtiva_obrv
        End Get
        Set(ByVal Value As Byte)
            _NumMaxReservaAtiva_obrv = Value
        End Set
    End Property
    ''' <summary>
    ''' The three entrada strings here mirror the three saida strings further down. All six are
    ''' reference types that read Nothing until set, and nothing in this class checks their length
    ''' or format.
    ''' </summary>
    Private _CAPEntradaReceb_obrv As String
    Public Overridable Property CAPEntradaReceb_obrv() As String
        Get
            Return _CAPEntradaReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CAPEntradaReceb_obrv = Value
        End Set
    End Property
    Private _CodCategFinanEntReceb_obrv As String
    Public Overridable Property CodCategFinanEntReceb_obrv() As String
        Get
            Return _CodCategFinanEntReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CodCategFinanEntReceb_obrv = Value
        End Set
    End Property
    Private _CodHistPadraoEntReceb_obrv As String
    Public Overridable Property CodHistPadraoEntReceb_obrv() As String
        Get
            Return _CodHistPadraoEntReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CodHistPadraoEntReceb_obrv = Value
        End Set
    End Property
    Private _CAPSaidaReceb_obrv As String
    Public Overridable Property CAPSaidaReceb_obrv() As String
        Get
            Return _CAPSaidaReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CAPSaidaReceb_obrv = Value
        End Set
    End Property
    Private _CodCategFinanSaiReceb_obrv As String
    Public Overridable Property CodCategFinanSaiReceb_obrv() As String
        Get
            Return _CodCategFinanSaiReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CodCategFinanSaiReceb_obrv = Value
        End Set
    End Property
    Private _CodHistPadraoSaiReceb_obrv As String
    Public Overridable Property CodHistPadraoSaiReceb_obrv() As String
        Get
            Return _CodHistPadraoSaiReceb_obrv
        End Get
        Set(ByVal Value As String)
            _CodHistPadraoSaiReceb_obrv = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The first call creates the column-names object and stores it; every later call returns that
    ''' same object.
    ''' </summary>
    Public Function ColumnNames() As _ObraReserva.ObraReservaColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraReserva.ObraReservaColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
