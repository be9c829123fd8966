''' <summary>
''' Carries one set of values in Protected fields behind overridable properties, filled through
''' setters after New() or through a constructor taking all sixteen members. Eight of the number
''' fields use Nullable storage yet expose plain types, while CodForn_pfhp and Num_pfhp are plain
''' Int32. Through the properties those eight can be given a value but never emptied, and reading
''' one that is unset raises InvalidOperationException. ColumnNames caches one
''' _PendenciaFinanceiraHCMPagamento.PendenciaFinanceiraHCMPagamentoColumnNames per instance, and
''' AutoDual publishes the public members as a dual COM interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaFinanceiraHCMPagamentoInfo
Inherits Talledex.UAU.DAL.Info

#Region " Variáveis Locais "

    ''' <summary>
    ''' Protected, so a derived class can read these fields or set them directly. This includes
    ''' clearing a Nullable field to Nothing, which no property here allows.
    ''' </summary>
    Protected _Num_pfhp As Int32
    ''' <summary>
    ''' With _NumPfhr_pfhp, _EmpresaProc_pfhp and _NumProc_pfhp, this starts without a value when
    ''' the instance comes from New().
    ''' </summary>
    Protected _NumPfh_pfhp As Nullable(Of Int32)
    Protected _NumPfhr_pfhp As Nullable(Of Int32)
    Protected _EmpresaProc_pfhp As Nullable(Of Int16)
    Protected _ObraProc_pfhp As String
    Protected _NumProc_pfhp As Nullable(Of Int32)
    ''' <summary>
    ''' Plain Int32, so it reads 0 until set rather than throwing like the Nullable fields around
    ''' it.
    ''' </summary>
    Protected _CodForn_pfhp As Int32
    ''' <summary>
    ''' _EmpresaBanco_pfhp and _NumeroBanco_pfhp are Nullable Int16, each limited to -32768 through
    ''' 32767 once a value is stored.
    ''' </summary>
    Protected _EmpresaBanco_pfhp As Nullable(Of Int16)
    Protected _NumeroBanco_pfhp As Nullable(Of Int16)
    Protected _ContaBanco_pfhp As String
    Protected _ConvenioConta_pfhp As String
    Protected _TipoChq_pfhp As String
    Protected _FormaPgto_pfhp As String
    ''' <summary>
    ''' Nullable Byte, holding 0 through 255 once set. _Grupo_pfhp below is the last Nullable field.
    ''' </summary>
    Protected _TipoPgto_pfhp As Nullable(Of Byte)
    Protected _Grupo_pfhp As Nullable(Of Int32)
    Protected _NossoNumero_pfhp As String

#End Region

#Region " Construtores "

    ''' <summary>
    ''' Leaves all eight Nullable fields empty; their getters throw until each is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a plain type, so an instance built here has HasValue True on all eight
    ''' Nullable fields. Passing 0 for Grupo_pfhp stores 0, not empty.
    ''' </summary>
    Public Sub New( _
            ByVal Num_pfhp As Int32, _
            ByVal NumPfh_pfhp As Int32, _
            ByVal NumPfhr_pfhp As Int32, _
            ByVal EmpresaProc_pfhp As Int16, _
            ByVal ObraProc_pfhp As String, _
            ByVal NumProc_pfhp As Int32, _
            ByVal CodForn_pfhp As Int32, _
            ByVal EmpresaBanco_pfhp As Int16, _
            ByVal NumeroBanco_pfhp As Int16, _
            ByVal ContaBanco_pfhp As String, _
            ByVal ConvenioConta_pfhp As String, _
            ByVal TipoChq_pfhp As String, _
            ByVal FormaPgto_pfhp As String, _
            ByVal TipoPgto_pfhp As Byte, _
            ByVal Grupo_pfhp As Int32, _
            ByVal NossoNumero_pfhp As String _
    )
        MyBase.New()
        ' Assigns through the Overridable properties, with Me. separating each property from its
        ' parameter, so subclass overrides run as part of construction.
        Me.Num_pfhp = Num_pfhp
        Me.NumPfh_pfhp = NumPfh_pfhp
        Me.NumPfhr_pfhp = NumPfhr_pfhp
        Me.EmpresaProc_pfhp = EmpresaProc_pfhp
        Me.ObraProc_pfhp = ObraProc_pfhp
        Me.NumProc_pfhp = NumProc_pfhp
        Me.CodForn_pfhp = CodForn_pfhp
        Me.EmpresaBanco_pfhp = EmpresaBanco_pfhp
        Me.NumeroBanco_pfhp = NumeroBanco_pfhp
        Me.ContaBanco_pfhp = ContaBanco_pfhp
        Me.ConvenioConta_pfhp = ConvenioConta_pfhp
        Me.TipoChq_pfhp = TipoChq_pfhp
        Me.FormaPgto_pfhp = FormaPgto_pfhp
        Me.TipoPgto_pfhp = TipoPgto_pfhp
        Me.Grupo_pfhp = Grupo_pfhp
        Me.NossoNumero_pfhp = NossoNumero_pfhp
    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_pfhp() As Int32
        Get
            Return _Num_pfhp
        End Get
        Set(ByVal Value As Int32)
            _Num_pfhp = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter narrows Nullable(Of Int32) to Int32: 42 stored returns 42, and nothing stored
    ''' raises InvalidOperationException.
    ''' </summary>
    Public Overridable Property NumPfh_pfhp() As Int32
        Get
            Return _NumPfh_pfhp
        End Get
        Set(ByVal Value As Int32)
            _NumPfh_pfhp = Value
        End Set
    End Property

    Public Overridable Property NumPfhr_pfhp() As Int32
        Get
            Return _NumPfhr_pfhp
        End Get
        Set(ByVal Value As Int32)
            _NumPfhr_pfhp = Value
        End Set
    End Property

    Public Overridable Property EmpresaProc_pfhp() As Int16
        Get
            Return _EmpresaProc_pfhp
        End Get
        Set(ByVal Value As Int16)
            _EmpresaProc_pfhp = Value
        End Set
    End Property

    Public Overridable Property ObraProc_pfhp() As String
        Get
            Return _ObraProc_pfhp
        End Get
        Set(ByVal Value As String)
            _ObraProc_pfhp = Value
        End Set
    End Property

    Public Overridable Property NumProc_pfhp() As Int32
        Get
            Return _NumProc_pfhp
        End Get
        Set(ByVal Value As Int32)
            _NumProc_pfhp = Value
        End Set
    End Property

    Public Overridable Property CodForn_pfhp() As Int32
        Get
            Return _CodForn_pfhp
        End Get
        Set(ByVal Value As Int32)
            _CodForn_pfhp = Value
        End Set
    End Property

    ''' <summary>
    ''' Narrows Nullable(Of Int16) to Int16 and throws when the field is empty.
    ''' </summary>
    Public Overridable Property EmpresaBanco_pfhp() As Int16
        Get
            Return _EmpresaBanco_pfhp
        End Get
        Set(ByVal Value As Int16)
            _EmpresaBanco_pfhp = Value
        End Set
    End Property

    ''' <summary>
    ''' Same Int16 narrowing as EmpresaBanco_pfhp; the setter can only store a value, never clear
    ''' one.
    ''' </summary>
    Public Overridable Property NumeroBanco_pfhp() As Int16
        Get
            Return _NumeroBanco_pfhp
        End Get
        Set(ByVal Value As Int16)
            _NumeroBanco_pfhp = Value
        End Set
    End Property

    Public Overridable Property ContaBanco_pfhp() As String
        Get
            Return _ContaBanco_pfhp
        End Get
        Set(ByVal Value As String)
            _ContaBanco_pfhp = Value
        End Set
    End Property

    Public Overridable Property ConvenioConta_pfhp() As String
        Get
            Return _ConvenioConta_pfhp
        End Get
        Set(ByVal Value As String)
            _ConvenioConta_pfhp = Value
        End Set
    End Property

    Public Overridable Property TipoChq_pfhp() As String
        Get
            Return _TipoChq_pfhp
        End Get
        Set(ByVal Value As String)
            _TipoChq_pfhp = Value
        End Set
    End Property

    Public Overridable Property FormaPgto_pfhp() As String
        Get
            Return _FormaPgto_pfhp
        End Get
        Set(ByVal Value As String)
            _FormaPgto_pfhp = Value
        End Set
    End Property

    ''' <summary>
    ''' Narrows Nullable(Of Byte) to Byte; an unset field raises InvalidOperationException on read.
    ''' </summary>
    Public Overridable Property TipoPgto_pfhp() As Byte
        Get
            Return _TipoPgto_pfhp
        End Get
        Set(ByVal Value As Byte)
            _TipoPgto_pfhp = Value
        End Set
    End Property

    ''' <summary>
    ''' With 5 stored the getter returns 5, and with none stored it throws. A subclass can still
    ''' empty the field through the Protected storage.
    ''' </summary>
    Public Overridable Property Grupo_pfhp() As Int32
        Get
            Return _Grupo_pfhp
        End Get
        Set(ByVal Value As Int32)
            _Grupo_pfhp = Value
        End Set
    End Property

    Public Overridable Property NossoNumero_pfhp() As String
        Get
            Return _NossoNumero_pfhp
        End Get
        Set(ByVal Value As String)
            _NossoNumero_pfhp = Value
        End Set
    End Property

#End Region

#Region " Classes Internas "

    Private _ColumnNames As _PendenciaFinanceiraHCMPagamento.PendenciaFinanceiraHCMPagamentoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the cached instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNames() As _PendenciaFinanceiraHCMPagamento.PendenciaFinanceiraHCMPagamentoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _PendenciaFinanceiraHCMPagamento.PendenciaFinanceiraHCMPagamentoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
