' Carries one record of settings as pass-through properties, exposed to COM through an
' automatically generated dual interface. Six of its backing fields are Nullable, but their
' properties take and return plain Byte, Integer and Double values by reading .Value. An instance
' built with the empty constructor therefore throws on reading those six properties until each one
' is set, while the full constructor gives every field a value. ColumnNames lazily creates one
' column-name object per instance and caches it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigSuprimentosGruposDeObraInfo
    Inherits Talledex.UAU.DAL.Info

    Protected _CodGrpObra_csgo As String
    Protected _TipoOrdemCompra_csgo As Byte
    ''' <summary>
    ''' These Nullable fields start with no value; because the public properties expose only
    ''' non-nullable types, a value can be set through them but never cleared back to empty.
    ''' </summary>
    Protected _EnderecoEntrega_csgo As Nullable(Of Byte)
    Protected _EnderecoFaturamento_csgo As Nullable(Of Byte)
    Protected _CodEmpPag_csgo As Nullable(Of Integer)
    Protected _CodEmpFat_csgo As Nullable(Of Integer)
    Protected _ObservacaoFornecedor_csgo As String
    Protected _PorcTolEntrega_csgo As Nullable(Of Double)
    Protected _PorcTolEntregaPreco_csgo As Nullable(Of Double)
    Protected _PorcTolEntregaPrecoReducao_csgo As Nullable(Of Double)
    ''' <summary>
    ''' The Byte settings from here on are stored as given, within 0 through 255, with no further
    ''' check.
    ''' </summary>
    Protected _InformarLocInsumo_csgo As Byte
    Protected _InformarPersonalizacao_csgo As Byte
    Protected _InformarRespRetirada_csgo As Byte
    Protected _RecalcularDataEntrega_csgo As Byte
    ''' <summary>
    ''' Unlike the neighbouring settings this one is a Boolean, so it holds only True or False and
    ''' defaults to False.
    ''' </summary>
    Protected _HabilitarFollowUP_csgo As Boolean

    ''' <summary>
    ''' Leaves the six Nullable fields empty, so reading any of their properties throws until a
    ''' setter has run.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes plain Byte, Integer and Double arguments, so every Nullable field receives a value and
    ''' an object built this way can be read without any property throwing.
    ''' </summary>
    Public Sub New(ByVal CodGrpObra_csgo As String, ByVal TipoOrdemCompra_csgo As Byte, ByVal EnderecoEntrega_csgo As Byte, ByVal EnderecoFaturamento_csgo As Byte, ByVal CodEmpPag_csgo As Integer, ByVal CodEmpFat_csgo As Integer, ByVal ObservacaoFornecedor_csgo As String, ByVal PorcTolEntrega_csgo As Double, ByVal PorcTolEntregaPreco_csgo As Double, ByVal PorcTolEntregaPrecoReducao_csgo As Double, ByVal InformarLocInsumo_csgo As Byte, ByVal InformarPersonalizacao_csgo As Byte, ByVal InformarRespRetirada_csgo As Byte, ByVal RecalcularDataEntrega_csgo As Byte, ByVal HabilitarFollowUP_csgo As Boolean)

        Me.CodGrpObra_csgo = CodGrpObra_csgo
        Me.TipoOrdemCompra_csgo = TipoOrdemCompra_csgo
        ' The Byte argument widens implicitly to Nullable(Of Byte) inside the setter, so the field
        ' always ends up holding a value.
        Me.EnderecoEntrega_csgo = EnderecoEntrega_csgo
        Me.EnderecoFaturamento_csgo = EnderecoFaturamento_csgo
        Me.CodEmpPag_csgo = CodEmpPag_csgo
        Me.CodEmpFat_csgo = CodEmpFat_csgo
        Me.ObservacaoFornecedor_csgo = ObservacaoFornecedor_csgo
        Me.PorcTolEntrega_csgo = PorcTolEntrega_csgo
        Me.PorcTolEntregaPreco_csgo = PorcTolEntregaPreco_csgo
        Me.PorcTolEntregaPrecoReducao_csgo = PorcTolEntregaPrecoReducao_csgo
        Me.InformarLocInsumo_csgo = InformarLocInsumo_csgo
        Me.InformarPersonalizacao_csgo = InformarPersonalizacao_csgo
        Me.InformarRespRetirada_csgo = InformarRespRetirada_csgo
        Me.RecalcularDataEntrega_csgo = RecalcularDataEntrega_csgo
        Me.HabilitarFollowUP_csgo = HabilitarFollowUP_csgo

    End Sub

    Public Overridable Property CodGrpObra_csgo() As String
        Get
            Return _CodGrpObra_csgo
        End Get
        Set(ByVal Value As String)
            _CodGrpObra_csgo = Value
        End Set
    End Property

    Public Overridable Property TipoOrdemCompra_csgo() As Byte
        Get
            Return _TipoOrdemCompra_csgo
        End Get
        Set(ByVal Value As Byte)
            _TipoOrdemCompra_csgo = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading .Value on an empty Nullable throws InvalidOperationException; for example, after New
    ''' ConfigSuprimentosGruposDeObraInfo() this getter throws, and after EnderecoEntrega_csgo = 3
    ''' it returns 3.
    ''' </summary>
    Public Overridable Property EnderecoEntrega_csgo() As Byte
        Get
            Return _EnderecoEntrega_csgo.Value
        End Get
        Set(ByVal Value As Byte)
            _EnderecoEntrega_csgo = Value
        End Set
    End Property

    Public Overridable Property EnderecoFaturamento_csgo() As Byte
        Get
            Return _EnderecoFaturamento_csgo.Value
        End Get
        Set(ByVal Value As Byte)
            _EnderecoFaturamento_csgo = Value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same rule as the Byte case: an unset value throws on read, while a set value
    ''' such as 12 is returned as 12.
    ''' </summary>
    Public Overridable Property CodEmpPag_csgo() As Integer
        Get
            Return _CodEmpPag_csgo.Value
        End Get
        Set(ByVal Value As Integer)
            _CodEmpPag_csgo = Value
        End Set
    End Property

    Public Overridable Property CodEmpFat_csgo() As Integer
        Get
            Return _CodEmpFat_csgo.Value
        End Get
        Set(ByVal Value As Integer)
            _CodEmpFat_csgo = Value
        End Set
    End Property

    Public Overridable Property ObservacaoFornecedor_csgo() As String
        Get
            Return _ObservacaoFornecedor_csgo
        End Get
        Set(ByVal Value As String)
            _ObservacaoFornecedor_csgo = Value
        End Set
    End Property

    ''' <summary>
    ''' No range check is made; values such as 150 or -5 are stored and returned exactly as given.
    ''' </summary>
    Public Overridable Property PorcTolEntrega_csgo() As Double
        Get
            Return _PorcTolEntrega_csgo.Value
        End Get
        Set(ByVal Value As Double)
            _PorcTolEntrega_csgo = Value
        End Set
    End Property

    Public Overridable Property PorcTolEntregaPreco_csgo() As Double
        Get
            Return _PorcTolEntregaPreco_csgo.Value
        End Get
        Set(ByVal Value As Double)
            _PorcTolEntregaPreco_csgo = Value
        End Set
    End Property

    ''' <summary>
    ''' This is the third Nullable Double, and it also throws on read while it has never been set.
    ''' </summary>
    Public Overridable Property PorcTolEntregaPrecoReducao_csgo() As Double
        Get
            Return _PorcTolEntregaPrecoReducao_csgo.Value
        End Get
        Set(ByVal Value As Double)
            _PorcTolEntregaPrecoReducao_csgo = Value
        End Set
    End Property

    Public Overridable Property InformarLocInsumo_csgo() As Byte
        Get
            Return _InformarLocInsumo_csgo
        End Get
        Set(ByVal Value As Byte)
            _InformarLocInsumo_csgo = Value
        End Set
    End Property

    Public Overridable Property InformarPersonalizacao_csgo() As Byte
        Get
            Return _InformarPersonalizacao_csgo
        End Get
        Set(ByVal Value As Byte)
            _InformarPersonalizacao_csgo = Value
        End Set
    End Property

    Public Overridable Property InformarRespRetirada_csgo() As Byte
        Get
            Return _InformarRespRetirada_csgo
        End Get
        Set(ByVal Value As Byte)
            _InformarRespRetirada_csgo = Value
        End Set
    End Property

    Public Overridable Property RecalcularDataEntrega_csgo() As Byte
        Get
            Return _RecalcularDataEntrega_csgo
        End Get
        Set(ByVal Value As Byte)
            _RecalcularDataEntrega_csgo = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored and returned unchanged, and False until it is set.
    ''' </summary>
    Public Overridable Property HabilitarFollowUP_csgo() As Boolean
        Get
            Return _HabilitarFollowUP_csgo
        End Get
        Set(ByVal Value As Boolean)
            _HabilitarFollowUP_csgo = Value
        End Set
    End Property

    Private _ColumnNames As _ConfigSuprimentosGruposDeObra.ConfigSuprimentosGruposDeObraColumnNames

    Public Function ColumnNames() As _ConfigSuprimentosGruposDeObra.ConfigSuprimentosGruposDeObraColumnNames

        ' The object is created on the first call only, so every later call returns the same
        ' cached instance.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _ConfigSuprimentosGruposDeObra.ConfigSuprimentosGruposDeObraColumnNames
        End If

        Return _ColumnNames

    End Function

End Class
