''' <summary>
''' Records one amount for an item identified by company, work, product, contract, item, service and
''' input codes, together with a month date. Each property passes its field straight through with no
''' logic.
''' </summary>
Public Class InsumoFolha

    ''' <summary>
    ''' Integer here, while DadosParcelaProc exposes its company as Short, so copying from this
    ''' class into that one needs a value within Short range.
    ''' </summary>
    Private _empresa As Integer
    Private _obra As String
    Private _produto As Integer
    Private _contrato As Integer
    Private _itemPl As String
    Private _servico As String
    Private _insumoPl As String
    ''' <summary>
    ''' The Double amount has no sign or range check, so negative values pass through as given.
    ''' </summary>
    Private _valor As Double
    ''' <summary>
    ''' A full Date value, so an instance whose month was never set reads Date.MinValue.
    ''' </summary>
    Private _mes As Date

    Public Property Empresa As Integer
        Get
            Return _empresa
        End Get
        Set(value As Integer)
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

    Public Property Produto As Integer
        Get
            Return _produto
        End Get
        Set(value As Integer)
            _produto = value
        End Set
    End Property

    Public Property Contrato As Integer
        Get
            Return _contrato
        End Get
        Set(value As Integer)
            _contrato = value
        End Set
    End Property

    Public Property ItemPl As String
        Get
            Return _itemPl
        End Get
        Set(value As String)
            _itemPl = value
        End Set
    End Property

    Public Property Servico As String
        Get
            Return _servico
        End Get
        Set(value As String)
            _servico = value
        End Set
    End Property

    Public Property InsumoPl As String
        Get
            Return _insumoPl
        End Get
        Set(value As String)
            _insumoPl = value
        End Set
    End Property

    Public Property Valor As Double
        Get
            Return _valor
        End Get
        Set(value As Double)
            _valor = value
        End Set
    End Property

    Public Property Mes As Date
        Get
            Return _mes
        End Get
        Set(value As Date)
            _mes = value
        End Set
    End Property

End Class
