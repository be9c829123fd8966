''' <summary>
''' Plain holder for one member of a commission structure, with no validation or derived values. It
''' carries no ComClass attribute, unlike CalculoDeducaoComissaoDetalhado.
''' </summary>
Public Class DadosEstruturaComissao

    ''' <summary>
    ''' Unset fields hold their type defaults: 0, False or Nothing.
    ''' </summary>
    Dim _numeroControle As Integer
    ''' <summary>
    ''' Holds only the person's numeric code. The name and tax number are stored separately, so
    ''' nothing here keeps the three consistent with each other.
    ''' </summary>
    Dim _codigoPessoa As Integer
    Dim _nomePessoa As String
    ''' <summary>
    ''' The position code is a String, unlike the Integer person code, so it is kept exactly as
    ''' given, including any leading zeros or spaces.
    ''' </summary>
    Dim _codigoCargo As String
    Dim _descricaoCargo As String
    Dim _porcentual As Double
    Dim _valorComissao As Double
    Dim _pagamentoDireto As Boolean
    Dim _tipoLancamento As Integer
    Dim _regraLiberacao As Boolean
    Dim _sobreRecebimento As Boolean
    Dim _geraProcessoPgto As Boolean
    Dim _pertenceEstrutura As Boolean
    Dim _captador As Boolean
    Dim _geraComissao As Boolean
    ''' <summary>
    ''' Holds only a code. No link to another instance of this class is kept or checked.
    ''' </summary>
    Dim _codPrimeiroIntegrante As Integer
    Dim _podeAlterarPessoa As Boolean
    Dim _cpfCnpjPessoa As String

    ''' <summary>
    ''' Stays Nothing until assigned, so callers must set a list before adding installments to it.
    ''' </summary>
    Dim _comissaoParcelamento As List(Of DadosComissaoParcelamento)

    ''' <summary>
    ''' Any Integer is accepted, and nothing here enforces uniqueness across instances, so two
    ''' members may share a control number.
    ''' </summary>
    Public Property numeroControle As Integer
        Get
            Return _numeroControle
        End Get
        Set(value As Integer)
            _numeroControle = value
        End Set
    End Property
    Public Property codigoPessoa As Integer
        Get
            Return _codigoPessoa
        End Get
        Set(value As Integer)
            _codigoPessoa = value
        End Set
    End Property
    ''' <summary>
    ''' Accepts Nothing or an empty string as is. No trimming or length limit is applied before
    ''' storing.
    ''' </summary>
    Public Property nomePessoa As String
        Get
            Return _nomePessoa
        End Get
        Set(value As String)
            _nomePessoa = value
        End Set
    End Property
    Public Property codigoCargo As String
        Get
            Return _codigoCargo
        End Get
        Set(value As String)
            _codigoCargo = value
        End Set
    End Property
    Public Property descricaoCargo As String
        Get
            Return _descricaoCargo
        End Get
        Set(value As String)
            _descricaoCargo = value
        End Set
    End Property
    ''' <summary>
    ''' The percentage and valorComissao are set independently. Neither is computed from the other
    ''' here.
    ''' </summary>
    Public Property porcentual As Double
        Get
            Return _porcentual
        End Get
        Set(value As Double)
            _porcentual = value
        End Set
    End Property
    ''' <summary>
    ''' Stored without rounding, so values such as 0.1 + 0.2 keep their binary floating-point error
    ''' until a caller rounds them.
    ''' </summary>
    Public Property valorComissao As Double
        Get
            Return _valorComissao
        End Get
        Set(value As Double)
            _valorComissao = value
        End Set
    End Property
    ''' <summary>
    ''' Each Boolean flag is independent: no setter reads or changes another flag, so any
    ''' combination, such as pagamentoDireto True with geraComissao False, is stored without
    ''' complaint.
    ''' </summary>
    Public Property pagamentoDireto As Boolean
        Get
            Return _pagamentoDireto
        End Get
        Set(value As Boolean)
            _pagamentoDireto = value
        End Set
    End Property
    ''' <summary>
    ''' Any Integer is accepted, including negatives. No range or list of allowed codes is checked
    ''' here.
    ''' </summary>
    Public Property tipoLancamento As Integer
        Get
            Return _tipoLancamento
        End Get
        Set(value As Integer)
            _tipoLancamento = value
        End Set
    End Property
    Public Property regraLiberacao As Boolean
        Get
            Return _regraLiberacao
        End Get
        Set(value As Boolean)
            _regraLiberacao = value
        End Set
    End Property
    Public Property sobreRecebimento As Boolean
        Get
            Return _sobreRecebimento
        End Get
        Set(value As Boolean)
            _sobreRecebimento = value
        End Set
    End Property
    Public Property geraProcessoPgto As Boolean
        Get
            Return _geraProcessoPgto
        End Get
        Set(value As Boolean)
            _geraProcessoPgto = value
        End Set
    End Property
    Public Property pertenceEstrutura As Boolean
        Get
            Return _pertenceEstrutura
        End Get
        Set(value As Boolean)
            _pertenceEstrutura = value
        End Set
    End Property
    Public Property captador As Boolean
        Get
            Return _captador
        End Get
        Set(value As Boolean)
            _captador = value
        End Set
    End Property
    ''' <summary>
    ''' Setting this to False leaves porcentual and valorComissao unchanged, so callers must clear
    ''' them if needed.
    ''' </summary>
    Public Property geraComissao As Boolean
        Get
            Return _geraComissao
        End Get
        Set(value As Boolean)
            _geraComissao = value
        End Set
    End Property
    Public Property codPrimeiroIntegrante As Integer
        Get
            Return _codPrimeiroIntegrante
        End Get
        Set(value As Integer)
            _codPrimeiroIntegrante = value
        End Set
    End Property
    ''' <summary>
    ''' Only stored. The codigoPessoa and nomePessoa setters never read this flag, so they still
    ''' change the person when it is False.
    ''' </summary>
    Public Property podeAlterarPessoa As Boolean
        Get
            Return _podeAlterarPessoa
        End Get
        Set(value As Boolean)
            _podeAlterarPessoa = value
        End Set
    End Property
    ''' <summary>
    ''' Kept exactly as given. No format or digit check is applied.
    ''' </summary>
    Public Property cpfCnpjPessoa As String
        Get
            Return _cpfCnpjPessoa
        End Get
        Set(value As String)
            _cpfCnpjPessoa = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the stored reference itself, so adding to or removing from the returned
    ''' list changes this object's data. It returns Nothing until a list has been set.
    ''' </summary>
    Public Property comissaoParcelamento As List(Of DadosComissaoParcelamento)
        Get
            Return _comissaoParcelamento
        End Get
        Set(value As List(Of DadosComissaoParcelamento))
            ' Stores the caller's list reference, so later changes to that list show here.
            _comissaoParcelamento = value
        End Set
    End Property
End Class
