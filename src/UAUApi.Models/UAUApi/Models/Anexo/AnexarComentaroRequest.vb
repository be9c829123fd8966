' Defines the request for adding a comment, with optional UsuarioPrivado and GrupoPrivado lists of
' Usuario and Grupo entries, and a FluentValidation validator tied to the class through the
' Validator attribute alongside the DataAnnotations Required marks.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Anexo
    <Attributes.Validator(GetType(AnexarComentarioRequestValidation))>
    Public Class AnexarComentarioRequest


        <Required>
        Public Property Chave As String

        <Required>
        Public Property Campos As String

        <Required>
        Public Property Usuario As String

        <Required>
        Public Property Comentario As String

        ''' <summary>
        ''' TipoComentario has neither Required nor a validator rule, so it may arrive null or
        ''' empty.
        ''' </summary>
        Public Property TipoComentario As String

        Public Property UsuarioPrivado As List(Of Usuario)
        Public Property GrupoPrivado As List(Of Grupo)
    End Class

    Public Class Usuario
        Public Property Login_usr As String
    End Class

    Public Class Grupo
        Public Property Cod_cad As String


    End Class

    ''' <summary>
    ''' Rejects Chave, Campos, Comentario or Usuario when null, empty or whitespace only, each with
    ''' a Portuguese message; the private lists are never checked.
    ''' </summary>
    Public Class AnexarComentarioRequestValidation
        Inherits AbstractValidator(Of AnexarComentarioRequest)

        Public Sub New()


            RuleFor(Function(c) c.Chave).NotEmpty.WithMessage("O campo chave não pode estar vazio!")
            RuleFor(Function(c) c.Campos).NotEmpty.WithMessage("O campo com empresa,obra e venda ou empresa e contrato não pode estar vazio!")
            RuleFor(Function(c) c.Campos).NotEmpty.WithMessage("O campo com empresa,obra e venda ou empresa e contrato não pode estar vazio!")
            RuleFor(Function(c) c.Comentario).NotEmpty.WithMessage("O comentário não pode estar vazio!")
            RuleFor(Function(c) c.Usuario).NotEmpty.WithMessage("O campo usuário não pode estar vazio!")

        End Sub
    End Class
End Namespace
