''' <remarks>
''' One row of the table <strong>PropostaRecebePgtoCartao</strong>, as its table class _PropostaRecebePgtoCartao reads and writes it.
''' </remarks>
Public Class PropostaRecebePgtoCartaoInfo
    Inherits Info

    ''' <summary>
    ''' Nullable(Of Long) and the other value-type columns read as Nothing when the row's column is
    ''' NULL or was never set; check HasValue before using them.
    ''' </summary>
    Private _NumPrpg_prpc As Nullable(Of Long)
    Private _NumTerminal_prpc As Nullable(Of Integer)
    ''' <summary>
    ''' NSU_prpc, NumReferencia_prpc, CodAutorizacao_prpc, NumResumoVenda_prpc and Conta_prpc are
    ''' Strings, so their text, leading zeros included, is kept exactly as set rather than parsed
    ''' into a number.
    ''' </summary>
    Private _NSU_prpc As String
    Private _NumReferencia_prpc As String
    Private _CodAutorizacao_prpc As String
    ''' <summary>
    ''' This Double amount is stored as the nearest binary floating-point value to the decimal
    ''' given.
    ''' </summary>
    Private _ValorTaxaCartao_prpc As Nullable(Of Double)
    Private _Modalidade_prpc As Nullable(Of Short)
    ''' <summary>
    ''' Short holds -32768 to 32767; a larger count fails in the conversion before the setter is
    ''' reached.
    ''' </summary>
    Private _TotalParcelas_prpc As Nullable(Of Short)
    Private _NumResumoVenda_prpc As String
    Private _Empresa_prpc As Nullable(Of Short)
    Private _Banco_prpc As Nullable(Of Short)
    Private _Conta_prpc As String
    Private _NumEs_prpc As Nullable(Of Integer)
    ''' <summary>
    ''' Nullable(Of Byte) holds 0 to 255 or Nothing; this class fixes no meaning for its values.
    ''' </summary>
    Private _EntSai_prpc As Nullable(Of Byte)

    ''' <summary>
    ''' Like every property here, this is a direct read and write of its field with no validation,
    ''' so Nothing set is Nothing read.
    ''' </summary>
    Public Property NumPrpg_prpc() As Nullable(Of Long)
        Get
            Return _NumPrpg_prpc
        End Get
        Set(ByVal Value As Nullable(Of Long))
            _NumPrpg_prpc = Value
        End Set
    End Property

    Public Property NumTerminal_prpc() As Nullable(Of Integer)
        Get
            Return _NumTerminal_prpc
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumTerminal_prpc = Value
        End Set
    End Property

    Public Property NSU_prpc() As String
        Get
            Return _NSU_prpc
        End Get
        Set(ByVal Value As String)
            _NSU_prpc = Value
        End Set
    End Property

    Public Property NumReferencia_prpc() As String
        Get
            Return _NumReferencia_prpc
        End Get
        Set(ByVal Value As String)
            _NumReferencia_prpc = Value
        End Set
    End Property

    Public Property CodAutorizacao_prpc() As String
        Get
            Return _CodAutorizacao_prpc
        End Get
        Set(ByVal Value As String)
            _CodAutorizacao_prpc = Value
        End Set
    End Property

    Public Property ValorTaxaCartao_prpc() As Nullable(Of Double)
        Get
            Return _ValorTaxaCartao_prpc
        End Get
        Set(ByVal Value As Nullable(Of Double))
            _ValorTaxaCartao_prpc = Value
        End Set
    End Property

    Public Property Modalidade_prpc() As Nullable(Of Short)
        Get
            Return _Modalidade_prpc
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _Modalidade_prpc = Value
        End Set
    End Property

    Public Property TotalParcelas_prpc() As Nullable(Of Short)
        Get
            Return _TotalParcelas_prpc
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _TotalParcelas_prpc = Value
        End Set
    End Property

    Public Property NumResumoVenda_prpc() As String
        Get
            Return _NumResumoVenda_prpc
        End Get
        Set(ByVal Value As String)
            _NumResumoVenda_prpc = Value
        End Set
    End Property

    Public Property Empresa_prpc() As Nullable(Of Short)
        Get
            Return _Empresa_prpc
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _Empresa_prpc = Value
        End Set
    End Property

    Public Property Banco_prpc() As Nullable(Of Short)
        Get
            Return _Banco_prpc
        End Get
        Set(ByVal Value As Nullable(Of Short))
            _Banco_prpc = Value
        End Set
    End Property

    Public Property Conta_prpc() As String
        Get
            Return _Conta_prpc
        End Get
        Set(ByVal Value As String)
            _Conta_prpc = Value
        End Set
    End Property

    Public Property NumEs_prpc() As Nullable(Of Integer)
        Get
            Return _NumEs_prpc
        End Get
        Set(ByVal Value As Nullable(Of Integer))
            _NumEs_prpc = Value
        End Set
    End Property

    Public Property EntSai_prpc() As Nullable(Of Byte)
        Get
            Return _EntSai_prpc
        End Get
        Set(ByVal Value As Nullable(Of Byte))
            _EntSai_prpc = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until ColumnNames() runs for the first time on this instance.
    ''' </summary>
    Private _columnNames As _PropostaRecebePgtoCartao.PropostaRecebePgtoCartaoColumnNames

    ''' <summary>
    ''' Follows the same lazy pattern as PropostaRecebAutoInfo, but the nested type here is named
    ''' PropostaRecebePgtoCartaoColumnNames rather than ColumnNames, so code written against the
    ''' other table class cannot reuse its type name for this one.
    ''' </summary>
    Public Function ColumnNames() As _PropostaRecebePgtoCartao.PropostaRecebePgtoCartaoColumnNames
        ' Created once per instance on the first call and returned from the cache afterwards.
        If _columnNames Is Nothing Then _columnNames = New _PropostaRecebePgtoCartao.PropostaRecebePgtoCartaoColumnNames()
        Return _columnNames
    End Function

End Class
