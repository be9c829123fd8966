' A result object whose four members (dados, mensagem, Message and status) each carry DataMember,
' so DataContractSerializer writes all of them. Member names follow the property names, so
' mensagem and Message serialize as two distinct members, and a new property is left out of the
' output unless it is also marked DataMember.
Imports System.Runtime.Serialization

<DataContract()>
Public Class Retorno
    Private _dados As String
    <DataMember>
    Public Property dados As String
        Get
            Return _dados
        End Get
        Set(value As String)
            _dados = value
        End Set
    End Property

    Private _mensagem As String
    <DataMember>
    Public Property mensagem As String
        Get
            Return _mensagem
        End Get
        Set(value As String)
            _mensagem = value
        End Set
    End Property

    ' _mensagdiferente de _mensagem pois a ultima mensagem de _mensagem 
    'contem erro de outras verificacoes 
    Private _Message As String
    <DataMember>
    Public Property Message As String
        Get
            Return _Message
        End Get
        Set(value As String)
            _Message = value
        End Set
    End Property

    Private _status As Integer
    <DataMember>
    Public Property status As Integer
        Get
            Return _status
        End Get
        Set(value As Integer)
            _status = value
        End Set
    End Property


End Class
