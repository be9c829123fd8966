' Holds the eight field values of one CobrancaCarteira record as a data object derived from Info.
' Each overridable property stores into a private field of its own type, and none of them is
' Nullable-backed. A default-constructed object therefore reads 0 or Nothing from every property
' without throwing. ColumnNames lazily creates and then reuses a
' _CobrancaCarteira.CobrancaCarteiraColumnNames object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CobrancaCarteiraInfo
Inherits Info

    ''' <summary>
    ''' Assigns via the properties, so derived setter overrides run here. The five Byte parameters
    ''' accept 0 to 255, and a wider argument that is out of range fails when converted at the call
    ''' site.
    ''' </summary>
    Public Sub New(ByVal Banco_cbc As Short, ByVal TipoCobranca_cbc As Byte, ByVal Carteira_cbc As String, ByVal Descr_cbc As String, ByVal ImprimeBol_cbc As Byte, ByVal StatusArquivo_cbc As Byte, ByVal StatusImpres_cbc As Byte, ByVal Registrada_cbc As Byte)
        Me.Banco_cbc = Banco_cbc
        Me.TipoCobranca_cbc = TipoCobranca_cbc
        Me.Carteira_cbc = Carteira_cbc
        Me.Descr_cbc = Descr_cbc
        Me.ImprimeBol_cbc = ImprimeBol_cbc
        Me.StatusArquivo_cbc = StatusArquivo_cbc
        Me.StatusImpres_cbc = StatusImpres_cbc
        Me.Registrada_cbc = Registrada_cbc
    End Sub

    ''' <summary>
    ''' Every property keeps its type default: Banco_cbc and the Byte flags read 0, and Carteira_cbc
    ''' and Descr_cbc read Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
     
    ''' <summary>
    ''' Private fields, so derived classes reach these values only through the overridable
    ''' properties.
    ''' </summary>
    Private _Banco_cbc as short
    Public Overridable Property Banco_cbc As short
        Get
            Return _Banco_cbc
        End Get
        Set
            _Banco_cbc = Value
        End Set
    End Property

    Private _TipoCobranca_cbc as byte
    Public Overridable Property TipoCobranca_cbc As byte
        Get
            Return _TipoCobranca_cbc
        End Get
        Set
            _TipoCobranca_cbc = Value
        End Set
    End Property

    Private _Carteira_cbc as string
    Public Overridable Property Carteira_cbc As string
        Get
            Return _Carteira_cbc
        End Get
        Set
            _Carteira_cbc = Value
        End Set
    End Property

    Private _Descr_cbc as string
    Public Overridable Property Descr_cbc As string
        Get
            Return _Descr_cbc
        End Get
        Set
            _Descr_cbc = Value
        End Set
    End Property

    ''' <summary>
    ''' ImprimeBol_cbc, StatusArquivo_cbc, StatusImpres_cbc and Registrada_cbc are all plain Byte
    ''' values with no null state; 0 is indistinguishable from never set.
    ''' </summary>
    Private _ImprimeBol_cbc as byte
    Public Overridable Property ImprimeBol_cbc As byte
        Get
            Return _ImprimeBol_cbc
        End Get
        Set
            _ImprimeBol_cbc = Value
        End Set
    End Property

    Private _StatusArquivo_cbc as byte
    Public Overridable Property StatusArquivo_cbc As byte
        Get
            Return _StatusArquivo_cbc
        End Get
        Set
            _StatusArquivo_cbc = Value
        End Set
    End Property

    Private _StatusImpres_cbc as byte
    Public Overridable Property StatusImpres_cbc As byte
        Get
            Return _StatusImpres_cbc
        End Get
        Set
            _StatusImpres_cbc = Value
        End Set
    End Property

    Private _Registrada_cbc as byte
    Public Overridable Property Registrada_cbc As byte
        Get
            Return _Registrada_cbc
        End Get
        Set
            _Registrada_cbc = Value
        End Set
    End Property

    Private _ColumnNames As _CobrancaCarteira.CobrancaCarteiraColumnNames
    Public Function ColumnNames() As _CobrancaCarteira.CobrancaCarteiraColumnNames
        ' Creates the column-names object only once per instance; later calls return the cached
        ' one.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _CobrancaCarteira.CobrancaCarteiraColumnNames()
        End If
        Return _ColumnNames
    End Function
     
End Class
