' Request and response shapes for user login, checked two ways: by data annotations on the
' properties and by FluentValidation validators attached with the Validator attribute. Both
' validators build the Senha rule through the shared RegraSenha function, so changing it changes
' the password checks of both login requests.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Autenticador
Public Class AutenticarUsuarioMobileRequest
    Public Property login As String
    Public Property senha As String
    Public Property CodEmpresa As Integer
    Public Property UsuarioUAUSite As String
    Public Property isEnvTest As Boolean
End Class

''' <summary>
''' This class also runs the rules in LoginPocketParametrosRequestValidation, on top of its data
''' annotations.
''' </summary>
<FluentValidation.Attributes.Validator(GetType(LoginPocketParametrosRequestValidation))>
Public Class AutenticarUsuarioPocketRequest
    ''' <summary>
    ''' Required with AllowEmptyStrings False rejects an empty string as well as Nothing, and {0} in
    ''' the message is filled with the property's display name.
    ''' </summary>
    <DataType(DataType.Text)>
    <Required(ErrorMessage:="O {0} é obrigatória", AllowEmptyStrings:=False)>
    Public Property usuario As String

    Public Property Senha As String
End Class

''' <summary>
''' FluentValidation runs LoginParametrosRequestValidation for this class, which adds its Senha rule
''' to the annotations below.
''' </summary>
<FluentValidation.Attributes.Validator(GetType(LoginParametrosRequestValidation))>
Public Class AutenticarUsuarioRequest
    <DataType(DataType.Text)>
    <Required(ErrorMessage:="O {0} é obrigatória", AllowEmptyStrings:=False)>
    Public Property Login As String

    <Required()>
    Public Property Senha As String

    <DataType(DataType.Text)>
    Public Property UsuarioUAUSite As String
End Class

Public Class AutenticarUsuarioResponse
    Public Property Login_usr As String
    Public Property Cod_pes As String
    Public Property Nome_pes As String
    Public Property token As String
End Class

Public Class AutenticarUsuarioCorporativoRequest
    <Required()>
    Public Property login_ad As String
    <Required()>
    Public Property senha As String
    <Required()>
    Public Property login_uau As String
End Class

Public Class VerificaAutenticacaoRequest
    Public Property ticket As String
End Class

Public Class AutentificarUsuarioTitaniumRequest
    Public Property usuario As String
    Public Property senha As String
End Class
Public Class LoginParametrosRequestValidation
    Inherits AbstractValidator(Of AutenticarUsuarioRequest)

    Public Sub New()
        ' RuleFor selects Senha, and RegraSenha hangs the password checks on that rule builder.
        RegraSenha(RuleFor(Function(x) x.Senha))
    End Sub

    ''' <summary>
    ''' The password rule, shared with LoginPocketParametrosRequestValidation.
    ''' </summary>
    Friend Shared Function RegraSenha(Of T)(regra As IRuleBuilder(Of T, String)) As IRuleBuilderOptions(Of T, String)
        ' Each WithMessage applies to the check just before it, and being generic over T the chain
        ' fits any model with a string property; for example "ab" passes NotNull and NotEmpty but
        ' fails MinimumLength(3), while "abc" passes all three.
        Return regra.NotNull.WithMessage("A senha não pode ser vazia.").NotEmpty.WithMessage("A senha do login não pode estar em branco").MinimumLength(3).WithMessage("A Senha deve ter no minímo 3 caracteres")
    End Function

    Private Function DomainExists(propertyname As String) As Boolean
        Return False
    End Function

End Class

Friend Class LoginPocketParametrosRequestValidation
    Inherits AbstractValidator(Of AutenticarUsuarioPocketRequest)

    Public Sub New()
        LoginParametrosRequestValidation.RegraSenha(RuleFor(Function(x) x.Senha))
    End Sub
End Class
End Namespace
