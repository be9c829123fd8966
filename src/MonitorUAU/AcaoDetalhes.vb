' Holds one notification sent to WCF callback clients: an integer kind and a text description,
' both serialized as data members. The constructor stores the TipoAcaoNoficada value as its
' integer.
Imports Microsoft.VisualBasic
Imports System
Imports System.Runtime.Serialization

<DataContract()>
Public Class AcaoDetalhes
    Private TipoValue As Integer
    Private Descricaovalue As String



    Public Sub New()
    End Sub

    Public Sub New(ByVal Tipo As TipoAcaoNoficada, ByVal DescricaoAcao As String)
        TipoValue = Tipo
        Descricaovalue = DescricaoAcao
    End Sub

    <DataMember()> _
    Public Property Tipo() As Integer
        Get
            Return TipoValue
        End Get
        Set(value As Integer)
            TipoValue = value
        End Set
    End Property

    <DataMember()> _
    Public Property Descricao() As String
        Get
            Return Descricaovalue
        End Get
        Set(value As String)
            Descricaovalue = value
        End Set
    End Property
End Class
