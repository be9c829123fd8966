''' <summary>
''' Holds the settings for one file store: its kind, location, account credentials and active flag.
''' The constructors fill in only the credentials and path. AtInat and Tipo therefore keep their
''' defaults, Ativo and Arquivo, which are the first members of their enums.
''' </summary>
Public Class ConfArmazenamentoArquivo
    Implements IConfArmazenamentoArquivo

    Public Property AtInat As AtivoInativo Implements IConfArmazenamentoArquivo.AtInat
    Public Property Caminho As String Implements IConfArmazenamentoArquivo.Caminho
    Public Property Conta As String Implements IConfArmazenamentoArquivo.Conta
    Public Property Senha As String Implements IConfArmazenamentoArquivo.Senha
    Public Property Tipo As TipoArmazenamento Implements IConfArmazenamentoArquivo.Tipo

    Sub New()

    End Sub

    Sub New(ByVal conta As String, ByVal senha As String)
        Me.Conta = conta
        Me.Senha = senha
    End Sub

    Sub New(ByVal conta As String, ByVal senha As String, ByVal caminho As String)
        Me.Conta = conta
        Me.Senha = senha
        Me.Caminho = caminho
    End Sub
End Class
