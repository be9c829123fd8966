''' <summary>
''' Carries one installment of a numbered process: a company, a work code, an amount, due and
''' payment dates, two Byte codes, a department code, an advance flag and a month date. Every
''' property stores and returns its value with no checks.
''' </summary>
Public Class DadosParcelaProc

    Private _numParcela As Integer
    Private _numProcesso As Integer
    Private _empresa As Integer
    Private _obra As String
    Private _valorParcela As Double
    Private _dataVencimento As Date
    Private _dataPagamento As Date
    Private _tipoDocumento As Byte
    Private _status As Byte
    Private _codDepartamento As String
    Private _adiantamento As Boolean
    Private _mesFechamento As Date

    Public Property NumParcela As Integer
        Get
            Return _numParcela
        End Get
        Set(value As Integer)
            _numParcela = value
        End Set
    End Property

    Public Property NumProcesso As Integer
        Get
            Return _numProcesso
        End Get
        Set(value As Integer)
            _numProcesso = value
        End Set
    End Property

    ''' <summary>
    ''' The property is Short but the field is Integer. Only this setter writes the field, so the
    ''' stored value always lies within Short range and the narrowing on read cannot overflow. An
    ''' unset instance reads 0.
    ''' </summary>
    Public Property Empresa As Short
        Get
            Return _empresa
        End Get
        Set(value As Short)
            _empresa = value
        End Set
    End Property

    Public Property Obra As String
        Get
            Return _obra
        End Get
        Set(value As String)
            _obra = value
        End Set
    End Property

    Public Property ValorParcela As Double
        Get
            Return _valorParcela
        End Get
        Set(value As Double)
            _valorParcela = value
        End Set
    End Property

    Public Property DataVencimento As Date
        Get
            Return _dataVencimento
        End Get
        Set(value As Date)
            _dataVencimento = value
        End Set
    End Property

    ''' <summary>
    ''' Not nullable, so an unset payment date reads Date.MinValue rather than Nothing.
    ''' </summary>
    Public Property DataPagamento As Date
        Get
            Return _dataPagamento
        End Get
        Set(value As Date)
            _dataPagamento = value
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits these codes to 0–255, and a caller converting a larger number overflows
    ''' before the setter runs.
    ''' </summary>
    Public Property TipoDocumento As Byte
        Get
            Return _tipoDocumento
        End Get
        Set(value As Byte)
            _tipoDocumento = value
        End Set
    End Property

    Public Property Status As Byte
        Get
            Return _status
        End Get
        Set(value As Byte)
            _status = value
        End Set
    End Property

    Public Property CodDepartamento As String
        Get
            Return _codDepartamento
        End Get
        Set(value As String)
            _codDepartamento = value
        End Set
    End Property

    Public Property Adiantamento As Boolean
        Get
            Return _adiantamento
        End Get
        Set(value As Boolean)
            _adiantamento = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here trims the date to the first day of the month, so two values for the same month
    ''' compare equal only if their day and time also match.
    ''' </summary>
    Public Property MesFechamento As Date
        Get
            Return _mesFechamento
        End Get
        Set(value As Date)
            _mesFechamento = value
        End Set
    End Property
End Class
