''' <summary>
''' Carries one order-item row: item identity and quantities, dates, company and site with their
''' descriptions, order type and number, notes, and approval-tracking numbers. Every property reads
''' and writes its own private field with no validation. Related values stay whatever the caller
''' assigns, and nothing keeps them consistent with each other.
''' </summary>
Public Class ItensPedidosDTO

    ''' <summary>
    ''' Long, so the row number can go past Integer's limit of 2,147,483,647.
    ''' </summary>
    Private _Row As Long


    Public Property Row As Long
        Get
            Return _Row
        End Get
        Set(value As Long)
            _Row = value
        End Set
    End Property

    ''' <summary>
    ''' Anexos is an Integer count set by the caller; the class stores no related list.
    ''' </summary>
    Private _Anexos As Integer

    Public Property Anexos As Integer
        Get
            Return _Anexos
        End Get
        Set(value As Integer)
            _Anexos = value
        End Set
    End Property


    Private _CodItem As String

    Public Property CodItem As String
        Get
            Return _CodItem
        End Get
        Set(value As String)
            _CodItem = value
        End Set
    End Property

    Private _DescItem As String

    Public Property DescItem As String
        Get
            Return _DescItem
        End Get
        Set(value As String)
            _DescItem = value
        End Set
    End Property

    Private _UnidItem As String

    Public Property UnidItem As String
        Get
            Return _UnidItem
        End Get
        Set(value As String)
            _UnidItem = value
        End Set
    End Property

    ''' <summary>
    ''' QtdeItem and PrecoItem are Doubles, so fractional quantities such as 2.5 are kept, subject
    ''' to binary floating-point rounding.
    ''' </summary>
    Private _QtdeItem As Double

    Public Property QtdeItem As Double
        Get
            Return _QtdeItem
        End Get
        Set(value As Double)
            _QtdeItem = value
        End Set
    End Property

    Private _PrecoItem As Double

    Public Property PrecoItem As Double
        Get
            Return _PrecoItem
        End Get
        Set(value As Double)
            _PrecoItem = value
        End Set
    End Property

    ''' <summary>
    ''' Unassigned dates hold Date.MinValue, and nothing orders DtInicioServItem relative to
    ''' DtEntregaItem.
    ''' </summary>
    Private _DtEntregaItem As Date

    Public Property DtEntregaItem As Date
        Get
            Return _DtEntregaItem
        End Get
        Set(value As Date)
            _DtEntregaItem = value
        End Set
    End Property

    Private _DtInicioServItem As Date

    Public Property DtInicioServItem As Date
        Get
            Return _DtInicioServItem
        End Get
        Set(value As Date)
            _DtInicioServItem = value
        End Set
    End Property

    ''' <summary>
    ''' EmpresaItem is an Integer code while ObraItem is a String; DescEmpresa and DescObra are
    ''' assigned separately rather than looked up.
    ''' </summary>
    Private _EmpresaItem As Integer

    Public Property EmpresaItem As Integer
        Get
            Return _EmpresaItem
        End Get
        Set(value As Integer)
            _EmpresaItem = value
        End Set
    End Property

    Private _DescEmpresa As String

    Public Property DescEmpresa As String
        Get
            Return _DescEmpresa
        End Get
        Set(value As String)
            _DescEmpresa = value
        End Set
    End Property

    Private _ObraItem As String

    Public Property ObraItem As String
        Get
            Return _ObraItem
        End Get
        Set(value As String)
            _ObraItem = value
        End Set
    End Property

    Private _DescObra As String

    Public Property DescObra As String
        Get
            Return _DescObra
        End Get
        Set(value As String)
            _DescObra = value
        End Set
    End Property

    ''' <summary>
    ''' ValrTotalItem is not computed. With QtdeItem 3 and PrecoItem 10 it stays 0 until a caller
    ''' sets it, and it then holds whatever was assigned, not necessarily 30.
    ''' </summary>
    Private _ValrTotalItem As Double

    Public Property ValrTotalItem As Double
        Get
            Return _ValrTotalItem
        End Get
        Set(value As Double)
            _ValrTotalItem = value
        End Set
    End Property

    Private _NumItemPed As Integer

    Public Property NumItemPed As Integer
        Get
            Return _NumItemPed
        End Get
        Set(value As Integer)
            _NumItemPed = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo_ped and DescTipoPed are not linked, so changing the number leaves the text as it was.
    ''' </summary>
    Private _Tipo_ped As Integer

    Public Property Tipo_ped As Integer
        Get
            Return _Tipo_ped
        End Get
        Set(value As Integer)
            _Tipo_ped = value
        End Set
    End Property

    Private _DescTipoPed As String

    Public Property DescTipoPed As String
        Get
            Return _DescTipoPed
        End Get
        Set(value As String)
            _DescTipoPed = value
        End Set
    End Property

    Private _Cod_ped As Integer

    Public Property Cod_ped As Integer
        Get
            Return _Cod_ped
        End Get
        Set(value As Integer)
            _Cod_ped = value
        End Set
    End Property

    ''' <summary>
    ''' AprovacaoSeqUsuario and PosicaoDoAprovador are separate numbers, and nothing here relates
    ''' one to the other.
    ''' </summary>
    Private _AprovacaoSeqUsuario As Integer

    Public Property AprovacaoSeqUsuario As Integer
        Get
            Return _AprovacaoSeqUsuario
        End Get
        Set(value As Integer)
            _AprovacaoSeqUsuario = value
        End Set
    End Property

    Private _ObsPedido_ped As String

    Public Property ObsPedido_ped As String
        Get
            Return _ObsPedido_ped
        End Get
        Set(value As String)
            _ObsPedido_ped = value
        End Set
    End Property

    Private _PosicaoDoAprovador As Integer

    Public Property PosicaoDoAprovador As Integer
        Get
            Return _PosicaoDoAprovador
        End Get
        Set(value As Integer)
            _PosicaoDoAprovador = value
        End Set
    End Property

    ''' <summary>
    ''' DiasAprovacao and DiasTotais are independent Integers that both start at zero. Nothing keeps
    ''' DiasAprovacao at or below DiasTotais.
    ''' </summary>
    Private _DiasAprovacao As Integer

    Public Property DiasAprovacao As Integer
        Get
            Return _DiasAprovacao
        End Get
        Set(value As Integer)
            _DiasAprovacao = value
        End Set
    End Property

    Private _DiasTotais As Integer

    Public Property DiasTotais As Integer
        Get
            Return _DiasTotais
        End Get
        Set(value As Integer)
            _DiasTotais = value
        End Set
    End Property
End Class
