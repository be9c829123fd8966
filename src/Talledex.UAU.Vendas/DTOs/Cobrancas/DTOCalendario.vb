' Holds one DataVencimento value behind ICalendario for COM callers; an instance never given a
' date reports Date's default value.
Imports Talledex.UAU.Cobranca.Services.Interfaces

Namespace DTOs.Cobrancas
<ComClass()>
Public Class DTOCalendario
    Implements ICalendario

    Private _dataVencimento As Date
    Public Property DataVencimento As Date Implements ICalendario.DataVencimento
        Get
            Return _dataVencimento
        End Get
        Set(value As Date)
            _dataVencimento = value
        End Set
    End Property
End Class
End Namespace
