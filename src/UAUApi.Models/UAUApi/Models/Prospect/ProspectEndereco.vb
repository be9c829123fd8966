' Holds one prospect address. ConsultarDadosProspect keeps three of these in separate properties
' rather than in a list.
Namespace UAUApi.Models.Prospect
Public Class ProspectEndereco
    Public Property numeroProspect As Integer?
    ''' <summary>
    ''' Byte? holds 0 to 255 or Nothing, and nothing here gives its values a meaning.
    ''' </summary>
    Public Property tipoEndereco As Byte?
    Public Property logradouro As String
    Public Property bairro As String
    Public Property cidade As String
    Public Property uf As String
    Public Property cep As String
    Public Property numero As String
    Public Property complemento As String
    Public Property referencia As String
    Public Property enderecoProprio As Byte?
    Public Property numeroCidade As Integer?
    Public Property numeroBairro As Integer?
    Public Property numeroLogradouro As Integer?
    ''' <summary>
    ''' Short? spans -32768 to 32767, narrower than the Integer? numbers above it.
    ''' </summary>
    Public Property codigoEmpresa As Short?
    Public Property nomeEmpresa As String
    Public Property empresaEstaCadastrada As Byte?
End Class
End Namespace
