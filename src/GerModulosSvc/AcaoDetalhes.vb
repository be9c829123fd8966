' Serializable data contract pairing an action type with its description; the typed constructor
' stores the TipoAcaoNoficada value in an Integer field, so Tipo exposes and serializes the enum's
' underlying number.
Imports System.Runtime.Serialization

<DataContract>
Public Class AcaoDetalhes
    Private TipoValue As Integer
    Private Descricaovalue As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal Tipo As TipoAcaoNoficada, ByVal DescricaoAcao As String)
        Me.TipoValue = Tipo
        Me.Descricaovalue = DescricaoAcao
    End Sub

    <DataMember>
    Public Property Tipo() As Integer
        Get
            Return TipoValue
        End Get
        Set(ByVal value As Integer)
            TipoValue = value
        End Set
    End Property

    <DataMember>
    Public Property Descricao() As String
        Get
            Return Descricaovalue
        End Get
        Set(ByVal value As String)
            Descricaovalue = value
        End Set
    End Property
End Class
