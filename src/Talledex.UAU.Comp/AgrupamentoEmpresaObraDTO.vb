''' <summary>
''' Carries one grouped record that pairs a site code and description with a company code and
''' description, plus a quantity and a value. Each property only reads and writes its own private
''' field, so nothing is validated or derived. The codes are kept as strings that stay Nothing until
''' assigned, and quantidade and valor start at zero.
''' </summary>
Public Class AgrupamentoEmpresaObraDTO

    Private _Row As Long

    Public Property Row As Long
        Get
            Return _Row
        End Get
        Set(value As Long)
            _Row = value
        End Set
    End Property

    Private _codObra As String

    Public Property codObra As String
        Get
            Return _codObra
        End Get
        Set(value As String)
            _codObra = value
        End Set
    End Property

    Private _descricaoObra As String

    Public Property descricaoObra As String
        Get
            Return _descricaoObra
        End Get
        Set(value As String)
            _descricaoObra = value
        End Set
    End Property

    Private _codEmpresa As String

    Public Property codEmpresa As String
        Get
            Return _codEmpresa
        End Get
        Set(value As String)
            _codEmpresa = value
        End Set
    End Property

    Private _descricaoEmpresa As String

    Public Property descricaoEmpresa As String
        Get
            Return _descricaoEmpresa
        End Get
        Set(value As String)
            _descricaoEmpresa = value
        End Set
    End Property

    ''' <summary>
    ''' quantidade and valor are Doubles rather than Decimals, so fractional amounts follow binary
    ''' floating-point rounding.
    ''' </summary>
    Private _quantidade As Double

    Public Property quantidade As Double
        Get
            Return _quantidade
        End Get
        Set(value As Double)
            _quantidade = value
        End Set
    End Property

    Private _valor As Double

    Public Property valor As Double
        Get
            Return _valor
        End Get
        Set(value As Double)
            _valor = value
        End Set
    End Property
End Class
