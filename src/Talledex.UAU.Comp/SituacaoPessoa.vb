''' <summary>
''' Plain data holder for registry lookups. Every field, dates included, is kept as text, and Erro
''' with ErroLog carry failure state instead of an exception.
''' </summary>
<ComClass()>
Public Class SituacaoPessoa
    Implements IDisposable

    Public Property Erro As Boolean
    Public Property ErroLog() As String
    Public Property CPF() As String
    Public Property DigitoVerificador() As String
    Public Property CNPJ() As String
    Public Property NomeFantasia() As String
    Public Property RazaoSocial() As String
    Public Property Fundacao() As String
    Public Property CNAE() As String
    Public Property NatJuridica() As String
    Public Property SitCadastral() As String
    Public Property DtSitCadastral() As String
    Public Property Logradouro() As String
    Public Property Numero() As String
    Public Property Complemento() As String
    Public Property Bairro() As String
    Public Property Municipio() As String
    Public Property Uf() As String
    Public Property Cep() As String
    Public Property DataNascimento() As String
    Public Property Email() As String

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is owned here, so there is nothing to release. The flag only makes repeated
        ' calls harmless.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region


End Class
