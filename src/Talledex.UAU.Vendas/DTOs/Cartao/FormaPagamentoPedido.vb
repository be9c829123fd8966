' Holds only a payment-method Id, marked for DataContract serialization; it is built either empty
' or with that Id.
Imports System.Runtime.Serialization

Namespace DTOs.Cartao
    <DataContract>
    Public Class FormaPagamentoPedido
        <DataMember>
        Public Property Id As String


        Public Sub New(Id As String)
            Me.Id = Id
        End Sub

        Public Sub New()
        End Sub
    End Class
End Namespace
