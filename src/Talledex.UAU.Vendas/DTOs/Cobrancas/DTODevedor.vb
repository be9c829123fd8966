' Carries the two debtor strings, CpfCnpj and Nome, behind IDevedor for COM callers. Both are
' stored exactly as given, with no formatting or validation, and both start as Nothing.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTODevedor
    Implements IDevedor

    Private _cpfCnpj As String
    Public Property CpfCnpj As String Implements IDevedor.CpfCnpj
        Get
            Return _cpfCnpj
        End Get
        Set(value As String)
            _cpfCnpj = value
        End Set
    End Property

    Private _nome As String
    Public Property Nome As String Implements IDevedor.Nome
        Get
            Return _nome
        End Get
        Set(value As String)
            _nome = value
        End Set
    End Property
End Class
End Namespace
