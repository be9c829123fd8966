''' <summary>
''' Stores one set of values behind overridable properties backed by Protected fields, filled
''' through New() plus setters or through the full constructor. Seven Double fields use Nullable
''' storage yet expose plain Double, from _PorcIPI_ilprff through _PrecoFinal_ilprff. Each can be
''' set but not cleared through its property, and reading it while unset raises
''' InvalidOperationException. ColumnNames returns one lazily built
''' _ItensListaPrecoReferFornFinal.ItensListaPrecoReferFornFinalColumnNames per instance, and
''' AutoDual exposes the public members as a dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensListaPrecoReferFornFinalInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so a subclass can work with these fields directly. That includes returning a
    ''' Nullable one to Nothing, which the properties cannot do.
    ''' </summary>
    Protected _Num_ilprff As Int32
    Protected _NumIlprf_ilprff As Int32
    ''' <summary>
    ''' Every Double field from here through _PrecoFinal_ilprff starts with no value under New(). No
    ''' calculation in this class ties them together; each is set independently.
    ''' </summary>
    Protected _PorcIPI_ilprff As Nullable(Of Double)
    Protected _ValorIPI_ilprff As Nullable(Of Double)
    Protected _PorcICMS_ilprff As Nullable(Of Double)
    Protected _ValorICMS_ilprff As Nullable(Of Double)
    Protected _PorcDifICMS_ilprff As Nullable(Of Double)
    Protected _ValorDifICMS_ilprff As Nullable(Of Double)
    Protected _PrecoFinal_ilprff As Nullable(Of Double)
    ''' <summary>
    ''' A plain Date, reading DateTime.MinValue until assigned, unlike the Nullable amounts above
    ''' it.
    ''' </summary>
    Protected _Data_ilprff As Date
    Protected _UsrAlt_ilprff As String

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves all seven Nullable amounts empty; each getter throws until its setter runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The amounts arrive as plain Double, so 0.0 for any of them is stored as a real 0 with
    ''' HasValue True.
    ''' </summary>
    Public Sub New( _
            ByVal Num_ilprff As Int32, _
            ByVal NumIlprf_ilprff As Int32, _
            ByVal PorcIPI_ilprff As Double, _
            ByVal ValorIPI_ilprff As Double, _
            ByVal PorcICMS_ilprff As Double, _
            ByVal ValorICMS_ilprff As Double, _
            ByVal PorcDifICMS_ilprff As Double, _
            ByVal ValorDifICMS_ilprff As Double, _
            ByVal PrecoFinal_ilprff As Double, _
            ByVal Data_ilprff As Date, _
            ByVal UsrAlt_ilprff As String _
    )
        MyBase.New()
        ' Goes through the Overridable properties, so any override in a derived class runs while
        ' this constructor executes.
        Me.Num_ilprff = Num_ilprff
        Me.NumIlprf_ilprff = NumIlprf_ilprff
        Me.PorcIPI_ilprff = PorcIPI_ilprff
        Me.ValorIPI_ilprff = ValorIPI_ilprff
        Me.PorcICMS_ilprff = PorcICMS_ilprff
        Me.ValorICMS_ilprff = ValorICMS_ilprff
        Me.PorcDifICMS_ilprff = PorcDifICMS_ilprff
        Me.ValorDifICMS_ilprff = ValorDifICMS_ilprff
        Me.PrecoFinal_ilprff = PrecoFinal_ilprff
        Me.Data_ilprff = Data_ilprff
        Me.UsrAlt_ilprff = UsrAlt_ilprff
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_ilprff() As Int32
        Get
            Return _Num_ilprff
        End Get
        Set(ByVal Value As Int32)
            _Num_ilprff = Value
        End Set
    End Property

    Public Overridable Property NumIlprf_ilprff() As Int32
        Get
            Return _NumIlprf_ilprff
        End Get
        Set(ByVal Value As Int32)
            _NumIlprf_ilprff = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Double) to Double: 12.5 stored returns 12.5, and nothing
    ''' stored raises InvalidOperationException.
    ''' </summary>
    Public Overridable Property PorcIPI_ilprff() As Double
        Get
            Return _PorcIPI_ilprff
        End Get
        Set(ByVal Value As Double)
            _PorcIPI_ilprff = Value
        End Set
    End Property

    Public Overridable Property ValorIPI_ilprff() As Double
        Get
            Return _ValorIPI_ilprff
        End Get
        Set(ByVal Value As Double)
            _ValorIPI_ilprff = Value
        End Set
    End Property

    Public Overridable Property PorcICMS_ilprff() As Double
        Get
            Return _PorcICMS_ilprff
        End Get
        Set(ByVal Value As Double)
            _PorcICMS_ilprff = Value
        End Set
    End Property

    Public Overridable Property ValorICMS_ilprff() As Double
        Get
            Return _ValorICMS_ilprff
        End Get
        Set(ByVal Value As Double)
            _ValorICMS_ilprff = Value
        End Set
    End Property

    Public Overridable Property PorcDifICMS_ilprff() As Double
        Get
            Return _PorcDifICMS_ilprff
        End Get
        Set(ByVal Value As Double)
            _PorcDifICMS_ilprff = Value
        End Set
    End Property

    Public Overridable Property ValorDifICMS_ilprff() As Double
        Get
            Return _ValorDifICMS_ilprff
        End Get
        Set(ByVal Value As Double)
            _ValorDifICMS_ilprff = Value
        End Set
    End Property

    ''' <summary>
    ''' Same narrowing as the other amounts. This property does not compute the value from the tax
    ''' fields; it returns whatever was stored.
    ''' </summary>
    Public Overridable Property PrecoFinal_ilprff() As Double
        Get
            Return _PrecoFinal_ilprff
        End Get
        Set(ByVal Value As Double)
            _PrecoFinal_ilprff = Value
        End Set
    End Property

    Public Overridable Property Data_ilprff() As Date
        Get
            Return _Data_ilprff
        End Get
        Set(ByVal Value As Date)
            _Data_ilprff = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_ilprff() As String
        Get
            Return _UsrAlt_ilprff
        End Get
        Set(ByVal Value As String)
            _UsrAlt_ilprff = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _ItensListaPrecoReferFornFinal.ItensListaPrecoReferFornFinalColumnNames

    ''' <summary>
    ''' Builds the column-name object once per instance and returns the cached one thereafter.
    ''' </summary>
    Public Function ColumnNames() As _ItensListaPrecoReferFornFinal.ItensListaPrecoReferFornFinalColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ItensListaPrecoReferFornFinal.ItensListaPrecoReferFornFinalColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
