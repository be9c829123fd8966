''' <summary>
''' Carries one contract record: company and site codes with their descriptions, the contract
''' number, the Quem_cont and supplier strings, a total, a combined company/site string, start and
''' end dates, notes, a record count and the user's approval sequence. Every property only reads and
''' writes its own private field, so nothing is validated or derived from another property.
''' </summary>
Public Class ContratoDTO

    Private _Empresa_cont As Integer

    Public Property Empresa_cont As Integer
        Get
            Return _Empresa_cont
        End Get
        Set(value As Integer)
            _Empresa_cont = value
        End Set
    End Property

    Private _Desc_emp As String

    Public Property Desc_emp As String
        Get
            Return _Desc_emp
        End Get
        Set(value As String)
            _Desc_emp = value
        End Set
    End Property

    Private _Obra_cont As String

    Public Property Obra_cont As String
        Get
            Return _Obra_cont
        End Get
        Set(value As String)
            _Obra_cont = value
        End Set
    End Property

    Private _Descr_obr As String

    Public Property Descr_obr As String
        Get
            Return _Descr_obr
        End Get
        Set(value As String)
            _Descr_obr = value
        End Set
    End Property

    Private _Cod_cont As Integer

    Public Property Cod_cont As Integer
        Get
            Return _Cod_cont
        End Get
        Set(value As Integer)
            _Cod_cont = value
        End Set
    End Property

    Private _Quem_cont As String

    Public Property Quem_cont As String
        Get
            Return _Quem_cont
        End Get
        Set(value As String)
            _Quem_cont = value
        End Set
    End Property

    Private _Fornecedor As String

    Public Property Fornecedor As String
        Get
            Return _Fornecedor
        End Get
        Set(value As String)
            _Fornecedor = value
        End Set
    End Property

    ''' <summary>
    ''' Double, so totals follow binary floating-point rounding; for example, 0.1 + 0.2 stored here
    ''' reads back as 0.30000000000000004.
    ''' </summary>
    Private _TotalReal As Double

    Public Property TotalReal As Double
        Get
            Return _TotalReal
        End Get
        Set(value As Double)
            _TotalReal = value
        End Set
    End Property

    ''' <summary>
    ''' EmpObra is stored on its own and is not built from Empresa_cont and Obra_cont, so changing
    ''' those leaves it as it was.
    ''' </summary>
    Private _EmpObra As String

    Public Property EmpObra As String
        Get
            Return _EmpObra
        End Get
        Set(value As String)
            _EmpObra = value
        End Set
    End Property

    ''' <summary>
    ''' Because Date is a value type, an unset date holds Date.MinValue rather than Nothing, and
    ''' callers needing an empty date must test for that value.
    ''' </summary>
    Private _DtInicio_cont As Date

    Public Property DtInicio_cont As Date
        Get
            Return _DtInicio_cont
        End Get
        Set(value As Date)
            _DtInicio_cont = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing here checks that DtFim_cont falls on or after DtInicio_cont.
    ''' </summary>
    Private _DtFim_cont As Date

    Public Property DtFim_cont As Date
        Get
            Return _DtFim_cont
        End Get
        Set(value As Date)
            _DtFim_cont = value
        End Set
    End Property

    Private _Obs_cont As String

    Public Property Obs_cont As String
        Get
            Return _Obs_cont
        End Get
        Set(value As String)
            _Obs_cont = value
        End Set
    End Property


    Private _qtdeRegistros As Integer

    ''' <summary>
    ''' A plain count set by the caller; it is not tied to any collection held by this object.
    ''' </summary>
    Public Property qtdeRegistros As Integer
        Get
            Return _qtdeRegistros
        End Get
        Set(value As Integer)
            _qtdeRegistros = value
        End Set
    End Property

    Private _AprovacaoSeqUsuario As Integer

    Public Property AprovacaoSeqUsuario As Integer
        Get
            Return _AprovacaoSeqUsuario
        End Get
        Set(value As Integer)
            _AprovacaoSeqUsuario = value
        End Set
    End Property
End Class
