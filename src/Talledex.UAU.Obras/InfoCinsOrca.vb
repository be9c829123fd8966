' Stores nine values (company, obra, service, service item, insumo with its description and unit,
' budget number and CivilPes) through get/set properties that return exactly what was assigned,
' with no checks and no defaults beyond those of each type.
Imports Talledex.UAU.DAL
Public Class InfoCinsOrca
    ''' <summary>
    ''' Empresa is a Short here, while ValidacoesOrcamento keeps its company code as an Integer, so
    ''' a value copied there always fits, but one copied back must lie in -32768 to 32767.
    ''' </summary>
    Private _Empresa As short
    Private _Obra As string
    Private _Servico As string
    Private _ItemServico As string
    Private _Insumo As string
    Private _DescricaoIns As string
    Private _Unidade As string
    Private _NumOrca As integer
    ''' <summary>
    ''' CivilPes is a Byte, so it holds only 0 to 255.
    ''' </summary>
    Private _CivilPes As byte

    Public Property Empresa() As short
        Get
            Return _Empresa
        End Get
        Set(Value As short)
            _Empresa = Value
        End Set
    End Property

    Public Property Obra() As string
        Get
            Return _Obra
        End Get
        Set(Value As string)
            _Obra = Value
        End Set
    End Property
    Public Property Servico() As string
        Get
            Return _Servico
        End Get
        Set(Value As string)
            _Servico = Value
        End Set
    End Property
    Public Property ItemServico() As string
        Get
            Return _ItemServico
        End Get
        Set(Value As string)
            _ItemServico = Value
        End Set
    End Property

    Public Property Insumo() As string
        Get
            Return _Insumo
        End Get
        Set(Value As string)
            _Insumo = Value
        End Set
    End Property

    Public Property DescricaoIns() As string
        Get
            Return _DescricaoIns
        End Get
        Set(Value As string)
            _DescricaoIns = Value
        End Set
    End Property

    Public Property Unidade() As string
        Get
            Return _Unidade
        End Get
        Set(Value As string)
            _Unidade = Value
        End Set
    End Property

    Public Property NumOrca() As Integer
        Get
            Return _NumOrca
        End Get
        Set(Value As Integer)
            _NumOrca = Value
        End Set
    End Property

    Public Property CivilPes() As Byte
        Get
            Return _CivilPes
        End Get
        Set(Value As Byte)
            _CivilPes = Value
        End Set
    End Property
End Class
