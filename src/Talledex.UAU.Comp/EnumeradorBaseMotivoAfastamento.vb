''' <summary>
''' Holds one leave reason as a COM-visible object made of a text code, a description, a rule
''' category and an origin (ESOCIAL or SEFIP). The Friend constructor sets all four once, and the
''' class then exposes them only as read-only values. Because that constructor is Friend, only code
''' in this assembly can create instances, while outside callers can only read them.
''' </summary>
<ComClass()>
Public Class EnumeradorBaseMotivoAfastamento
    ''' <summary>
    ''' Codigo is a String, unlike the integer literals used by the EnumeradorBase lists, so a code
    ''' with leading zeros keeps them.
    ''' </summary>
    Private _Codigo As String
    Public ReadOnly Property Codigo() As String
        Get
            Return _Codigo
        End Get
    End Property

    Private _Descricao As String
    Public ReadOnly Property Descricao() As String
        Get
            Return _Descricao
        End Get
    End Property

    Private _RegraMotivoAfastamento As EnumRegraMotivoAfastamento
    Public ReadOnly Property RegraMotivoAfastamento() As EnumRegraMotivoAfastamento
        Get
            Return _RegraMotivoAfastamento
        End Get
    End Property

    Private _OrigemMotivoAfastamento As EnumOrigemMotivoAfastamento
    Public ReadOnly Property OrigemMotivoAfastamento() As EnumOrigemMotivoAfastamento
        Get
            Return _OrigemMotivoAfastamento
        End Get
    End Property

    ''' <summary>
    ''' Arguments are stored as given with no checks, so a Nothing code or description stays
    ''' Nothing.
    ''' </summary>
    Friend Sub New(codigo As String,
                   descricao As String,
                   regraMotivo As EnumRegraMotivoAfastamento,
                   origemMotivo As EnumOrigemMotivoAfastamento)
        _Codigo = codigo
        _Descricao = descricao
        _RegraMotivoAfastamento = regraMotivo
        _OrigemMotivoAfastamento = origemMotivo
    End Sub

#Region "ENUMERADORES"
    Public Enum EnumOrigemMotivoAfastamento
        ESOCIAL = 0
        SEFIP = 1
    End Enum

    Public Enum EnumRegraMotivoAfastamento
        ACIDENTE_OU_DOENCA = 0
        ACORDO_BEM = 1
        MATERNIDADE = 2
        FERIAS = 3
        MILITAR = 4
        PADRAO = 5
    End Enum
#End Region
End Class
