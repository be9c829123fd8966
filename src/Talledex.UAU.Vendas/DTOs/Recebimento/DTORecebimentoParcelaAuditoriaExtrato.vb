' Holds three strings for one received installment in an audit statement: an insert text, an audit
' key and a financing contract. Dispose is empty, so wrapping the object in Using releases nothing
' and only allows the pattern.
Namespace DTOs.Recebimento
<ComClass()>
Public Class DTORecebimentoParcelaAuditoriaExtrato
    Implements IDisposable

    Private _InsertRecebidas As String
    Private _ChaveAuditoriaRecebidas As String
    Private _ContratoFinanciamento As String
    Public Property InsertRecebidas As String
        Get
            Return _InsertRecebidas
        End Get
        Set(ByVal value As String)
            _InsertRecebidas = value
        End Set
    End Property
    Public Property ChaveAuditoriaRecebidas As String
        Get
            Return _ChaveAuditoriaRecebidas
        End Get
        Set(ByVal value As String)
            _ChaveAuditoriaRecebidas = value
        End Set
    End Property
    Public Property ContratoFinanciamento As String
        Get
            Return _ContratoFinanciamento
        End Get
        Set(ByVal value As String)
            _ContratoFinanciamento = value
        End Set
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
End Namespace
