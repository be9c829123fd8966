''' <summary>
''' Holds a person's identification and employer data as nine plain properties, each reading and
''' writing its own private field with no validation or conversion, and is exposed to COM through
''' ComClass.
''' </summary>
<ComClass()> _
Public Class QualificacaoDTO
    ''' <summary>
    ''' Integer codes stay 0 when never set, and string fields stay Nothing.
    ''' </summary>
    Private _CodigoPessoa As Integer
    Private _NumeroCapRH As Integer
    Private _NomePessoa As String
    ''' <summary>
    ''' Birth date is kept as text, so no date format or range is enforced here.
    ''' </summary>
    Private _DataNascimento As String
    ''' <summary>
    ''' CPF, NIS and CNPJ are stored exactly as assigned; no mask is added or removed.
    ''' </summary>
    Private _CPF As String
    Private _NIS As String
    Private _CNPJ As String
    Private _CodigoEmpresa As Integer
    Private _NomeEmpresa As String

    ''' <summary>
    ''' Properties with no access modifier are Public in VB, so each is visible to callers and COM
    ''' clients.
    ''' </summary>
    Property CodigoPessoa As Integer
        Get
            CodigoPessoa = _CodigoPessoa
        End Get
        Set(ByVal value As Integer)
            _CodigoPessoa = value
        End Set

    End Property

    Property NumeroCapRH As Integer
        Get
            NumeroCapRH = _NumeroCapRH
        End Get
        Set(ByVal value As Integer)
            _NumeroCapRH = value
        End Set

    End Property

    Property NomePessoa As String
        Get
            NomePessoa = _NomePessoa
        End Get
        Set(ByVal value As String)
            _NomePessoa = value
        End Set

    End Property
    Property DataNascimento As String
        Get
            DataNascimento = _DataNascimento
        End Get
        Set(ByVal value As String)
            _DataNascimento = value
        End Set

    End Property

    Property CPF As String
        Get
            CPF = _CPF
        End Get
        Set(ByVal value As String)
            _CPF = value
        End Set

    End Property

    Property NIS As String
        Get
            NIS = _NIS
        End Get
        Set(ByVal value As String)
            _NIS = value
        End Set

    End Property

    Property CNPJ As String
        Get
            CNPJ = _CNPJ
        End Get
        Set(ByVal value As String)
            _CNPJ = value
        End Set

    End Property
    Property CodigoEmpresa As Integer
        Get
            CodigoEmpresa = _CodigoEmpresa
        End Get
        Set(ByVal value As Integer)
            _CodigoEmpresa = value
        End Set

    End Property
    Property NomeEmpresa As String
        Get
            NomeEmpresa = _NomeEmpresa
        End Get
        Set(ByVal value As String)
            _NomeEmpresa = value
        End Set

    End Property

End Class
