' Shapes of an authentication reply. AuthResponse aggregates a user, a person and a list of
' department and role rows, plus a database version string and a success flag and message.
Namespace IntegracaoMobileAPI.Validator.DTOs
    Public Class AuthEmpresa
        Public Property codigo As String
        Public Property nome As String
        Public Property wsDomain As String
    End Class

    Public Class AuthUsuario
        Public Property username As String
        Public Property nome As String
        Public Property token As String
    End Class

    Public Class AuthPessoa
        Public Property CodPes As String
        Public Property NomePes As String
    End Class

    Public Class AuthDepartamento
        Public Property CodDepartamento As String
        Public Property DescDepartamento As String
        Public Property CodCargo As String
        Public Property DescCargo As String
    End Class

    Public Class AuthResponse
        Public Property Usuario As AuthUsuario
        Public Property Pessoa As AuthPessoa
        Public Property Departamentos As List(Of AuthDepartamento)
        Public Property VersaoBD As String
        ''' <summary>
        ''' Sucesso is a String, not a Boolean, and ValidatorIntegration sets it to the text "True",
        ''' so consumers must compare text.
        ''' </summary>
        Public Property Sucesso As String
        Public Property Mensagem As String
    End Class
End Namespace
