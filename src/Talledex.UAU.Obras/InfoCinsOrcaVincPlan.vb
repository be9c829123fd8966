''' <summary>
''' Holds one record as plain read/write properties: an Empresa, Obra, Servico and Insumo set with
''' descriptions, plus a parallel set of PL-suffixed fields. It has no logic, validation or links
''' between fields, so callers can fill and read it in any order.
''' </summary>
Public Class InfoCinsOrcaVincPlan
    ''' <summary>
    ''' A Short holds only -32768 to 32767, and an Empresa that was never set reads back as 0.
    ''' </summary>
    Private _Empresa As Short
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string, until assigned, so readers of Obra
    ''' and the other text properties must allow for Nothing.
    ''' </summary>
    Private _Obra As String
    Private _Servico As String
    Private _Insumo As String
    Private _DescricaoIns As String
    ''' <summary>
    ''' Byte holds only 0 to 255, so CivilPes cannot carry a negative or larger number.
    ''' </summary>
    Private _CivilPes As Byte
    Private _DescServico As String
    Private _ItemServico As String
    ''' <summary>
    ''' NumOrca, produtoPL, contratoPL and numIdPlt read back as 0 when never set, so a 0 cannot be
    ''' told apart from a missing value.
    ''' </summary>
    Private _NumOrca As Integer
    ''' <summary>
    ''' The PL-suffixed fields only match the unsuffixed ones in shape, and nothing here keeps them
    ''' in step: setting Servico leaves servicoPL unchanged.
    ''' </summary>
    Private _produtoPL As Integer
    Private _DescProdutoPL As String
    Private _contratoPL As Integer
    Private _DescContratoPL As String
    Private _servicoPL As String
    Private _numIdPlt As Integer
    Private _DescServicoPL As String
    Private _ItemPL As String
    Private _InsumoPL As String
    Private _DescInsumoPL As String

    ''' <summary>
    ''' Each property reads and writes its backing field directly with no checks, so any value,
    ''' including Nothing or an empty string, is stored exactly as given.
    ''' </summary>
    Public Property Empresa As Short
        Get
            Return _Empresa
        End Get
        Set
            _Empresa = Value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _Obra
        End Get
        Set
            _Obra = Value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _Servico
        End Get
        Set
            _Servico = Value
        End Set
    End Property

    Public Property Insumo As String
        Get
            Return _Insumo
        End Get
        Set
            _Insumo = Value
        End Set
    End Property

    Public Property DescricaoIns As String
        Get
            Return _DescricaoIns
        End Get
        Set
            _DescricaoIns = Value
        End Set
    End Property

    Public Property CivilPes As Byte
        Get
            Return _CivilPes
        End Get
        Set
            _CivilPes = Value
        End Set
    End Property

    Public Property DescServico As String
        Get
            Return _DescServico
        End Get
        Set
            _DescServico = Value
        End Set
    End Property

    Public Property ItemServico As String
        Get
            Return _ItemServico
        End Get
        Set
            _ItemServico = Value
        End Set
    End Property

    Public Property NumOrca As Integer
        Get
            Return _NumOrca
        End Get
        Set
            _NumOrca = Value
        End Set
    End Property

    Public Property produtoPL As Integer
        Get
            Return _produtoPL
        End Get
        Set
            _produtoPL = Value
        End Set
    End Property

    Public Property DescProdutoPL As String
        Get
            Return _DescProdutoPL
        End Get
        Set
            _DescProdutoPL = Value
        End Set
    End Property

    Public Property contratoPL As Integer
        Get
            Return _contratoPL
        End Get
        Set
            _contratoPL = Value
        End Set
    End Property

    Public Property DescContratoPL As String
        Get
            Return _DescContratoPL
        End Get
        Set
            _DescContratoPL = Value
        End Set
    End Property

    Public Property servicoPL As String
        Get
            Return _servicoPL
        End Get
        Set
            _servicoPL = Value
        End Set
    End Property

    Public Property numIdPlt As Integer
        Get
            Return _numIdPlt
        End Get
        Set
            _numIdPlt = Value
        End Set
    End Property

    Public Property DescServicoPL As String
        Get
            Return _DescServicoPL
        End Get
        Set
            _DescServicoPL = Value
        End Set
    End Property

    Public Property ItemPL As String
        Get
            Return _ItemPL
        End Get
        Set
            _ItemPL = Value
        End Set
    End Property

    Public Property InsumoPL As String
        Get
            Return _InsumoPL
        End Get
        Set
            _InsumoPL = Value
        End Set
    End Property

    ''' <summary>
    ''' The instance holds no state beyond its nineteen fields, so copying all nineteen properties
    ''' reproduces it.
    ''' </summary>
    Public Property DescInsumoPL As String
        Get
            Return _DescInsumoPL
        End Get
        Set
            _DescInsumoPL = Value
        End Set
    End Property

End Class
