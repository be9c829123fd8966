''' <summary>
''' Carries one quotation row: a row number, general and specific quotation codes, company name and
''' code, site, description, a type as text and as a number, the date, and the ConfirmacaoSmlAuto
''' and Aprovada_Sml values. Each property passes straight through to its private field with no
''' checks or derived values.
''' </summary>
Public Class CotacaoDTO

    Private _Row As Long

    Public Property Row As Long
        Get
            Return _Row
        End Get
        Set(value As Long)
            _Row = value
        End Set
    End Property

    Private _CodCotacaoGeral As String

    Public Property CodCotacaoGeral As String
        Get
            Return _CodCotacaoGeral
        End Get
        Set(value As String)
            _CodCotacaoGeral = value
        End Set
    End Property

    Private _CodCotacao As String

    Public Property CodCotacao As String
        Get
            Return _CodCotacao
        End Get
        Set(value As String)
            _CodCotacao = value
        End Set
    End Property

    Private _Empresa As String

    Public Property Empresa As String
        Get
            Return _Empresa
        End Get
        Set(value As String)
            _Empresa = value
        End Set
    End Property

    Private _CodEmpresa As String

    ''' <summary>
    ''' CodEmpresa is a String here, unlike the Integer company codes in the other DTOs, so
    ''' comparing them needs a conversion.
    ''' </summary>
    Public Property CodEmpresa As String
        Get
            Return _CodEmpresa
        End Get
        Set(value As String)
            _CodEmpresa = value
        End Set
    End Property

    Private _ObraCotacao As String

    Public Property ObraCotacao As String
        Get
            Return _ObraCotacao
        End Get
        Set(value As String)
            _ObraCotacao = value
        End Set
    End Property

    Private _DescricaoCotacao As String

    Public Property DescricaoCotacao As String
        Get
            Return _DescricaoCotacao
        End Get
        Set(value As String)
            _DescricaoCotacao = value
        End Set
    End Property

    Private _Tipo As String

    ''' <summary>
    ''' Tipo and CodTipo are separate fields, and setting one does not update the other.
    ''' </summary>
    Public Property Tipo As String
        Get
            Return _Tipo
        End Get
        Set(value As String)
            _Tipo = value
        End Set
    End Property

    Private _CodTipo As Integer

    Public Property CodTipo As Integer
        Get
            Return _CodTipo
        End Get
        Set(value As Integer)
            _CodTipo = value
        End Set
    End Property

    ''' <summary>
    ''' Holds Date.MinValue until it is assigned.
    ''' </summary>
    Private _DataCotacao As Date
    Public Property DataCotacao As Date
        Get
            Return _DataCotacao
        End Get
        Set(value As Date)
            _DataCotacao = value
        End Set
    End Property

    ''' <summary>
    ''' A Byte holds only 0 to 255, and converting a value outside that range into it throws
    ''' OverflowException.
    ''' </summary>
    Private _ConfirmacaoSmlAuto As Byte
    Public Property ConfirmacaoSmlAuto As Byte
        Get
            Return _ConfirmacaoSmlAuto
        End Get
        Set(value As Byte)
            _ConfirmacaoSmlAuto = value
        End Set
    End Property

    ''' <summary>
    ''' This is an Integer, not a Byte like ConfirmacaoSmlAuto, so the two values are not
    ''' interchangeable without a conversion.
    ''' </summary>
    Private _Aprovada_Sml As Integer
    Public Property Aprovada_Sml As Integer
        Get
            Return _Aprovada_Sml
        End Get
        Set(value As Integer)
            _Aprovada_Sml = value
        End Set
    End Property
End Class
