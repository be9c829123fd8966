' Holds one named relationship between a table and a reference table, with a list of field names
' for each side, and has no logic beyond storing these values.
Namespace ManutencaoBD
Public Class Relacionamento
    Private _nomeRelacionamento As String
    Public Property nomeRelacionamento() As String
        Get
            Return _nomeRelacionamento
        End Get
        Set(ByVal value As String)
            _nomeRelacionamento = value
        End Set
    End Property

    Private _tabela As String
    Public Property tabela() As String
        Get
            Return _tabela
        End Get
        Set(ByVal value As String)
            _tabela = value
        End Set
    End Property

    Private _tabelaReferencia As String
    Public Property tabelaReferencia() As String
        Get
            Return _tabelaReferencia
        End Get
        Set(ByVal value As String)
            _tabelaReferencia = value
        End Set
    End Property

    Private _campos As List(Of String)
    Public Property campos() As List(Of String)
        Get
            Return _campos
        End Get
        Set(ByVal value As List(Of String))
            _campos = value
        End Set
    End Property

    Private _camposReferencia As List(Of String)
    Public Property camposReferencia() As List(Of String)
        Get
            Return _camposReferencia
        End Get
        Set(ByVal value As List(Of String))
            _camposReferencia = value
        End Set
    End Property
    ''' <summary>
    ''' Starts both lists empty so fields can be added at once without a null check; the setters
    ''' still accept Nothing, and an assigned list is shared by reference with the caller.
    ''' </summary>
    Sub New()
        campos = New List(Of String)
        camposReferencia = New List(Of String)
    End Sub
End Class
End Namespace
