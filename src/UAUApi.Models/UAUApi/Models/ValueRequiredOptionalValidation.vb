' Validation attribute for a pair of properties where exactly one must be filled. It sits on one
' property and names the other in its constructor. IsValid fails with ErrorMessage when both are
' empty and with the second message when both are filled, and Nothing or whitespace-only text
' counts as empty.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models
<AttributeUsage(AttributeTargets.Property, AllowMultiple:=False)>
Public Class ValueRequiredOptionalValidation
    Inherits ValidationAttribute

    Private NomePropriedade As String
    Private MensagemDupla As String

    ''' <summary>
    ''' PropriedadeDeCompare must name a public property of the validated object, and
    ''' FoiInformadoAsduasPropriedades is the message used when both properties are filled.
    ''' </summary>
    Public Sub New(ByVal PropriedadeDeCompare As String, Optional FoiInformadoAsduasPropriedades As String = "")
        MyBase.New()
        NomePropriedade = PropriedadeDeCompare
        MensagemDupla = FoiInformadoAsduasPropriedades
    End Sub

    Private Function ValorDoOutroEVazio(ByVal obj As ValidationContext) As Boolean
        ' Reflection reads the other property's current value from the instance being validated.
        Dim ValorDoOutro = obj.ObjectInstance.GetType().GetProperty(NomePropriedade).GetValue(obj.ObjectInstance)
        Return ValorDoOutro Is Nothing OrElse String.IsNullOrEmpty(ValorDoOutro.ToString().Trim())
    End Function

    Protected Overrides Function IsValid(ByVal value As Object, ByVal validationContext As ValidationContext) As ValidationResult
        Dim retorno As ValidationResult
        Dim mensagem As String = Me.ErrorMessage
        ' With both placeholders, {0} becomes the display name and {1} the other property's name,
        ' while a message with only {1} is left unformatted.
        If (Me.ErrorMessage.IndexOf("{0}") > -1 AndAlso Me.ErrorMessage.IndexOf("{1}") > -1) Then
            mensagem = String.Format(Me.ErrorMessage, validationContext.DisplayName, NomePropriedade)
            MensagemDupla = String.Format(MensagemDupla, validationContext.DisplayName, NomePropriedade)
        ElseIf Me.ErrorMessage.IndexOf("{0}") > -1 Then
            mensagem = String.Format(Me.ErrorMessage, validationContext.DisplayName)
            MensagemDupla = String.Format(MensagemDupla, validationContext.DisplayName)
        End If

        If value Is Nothing OrElse String.IsNullOrEmpty(value.ToString().Trim()) Then
            If ValorDoOutroEVazio(validationContext) = True Then
                Return New ValidationResult(mensagem)
            End If
        End If

        ' Example with other property B: both empty fails at the check above; "x" with B empty
        ' succeeds; empty with B = "y" succeeds; "x" with B = "y" returns the second message.
        If value IsNot Nothing AndAlso Not String.IsNullOrEmpty(value.ToString().Trim()) AndAlso Not ValorDoOutroEVazio(validationContext) = True Then
            retorno = New ValidationResult(MensagemDupla)
        Else
            retorno = ValidationResult.Success
        End If

        Return retorno
    End Function

    ''' <summary>
    ''' Nested data holder for an app login result, whose Cod_pes is an Integer, unlike the String
    ''' in AutenticarUsuarioResponse.
    ''' </summary>
    Public Class AutenticacaoRetornoApp
        Public Property Login_usr As String
        Public Property Cod_pes As Integer
        Public Property Nome_pes As String
        Public Property token As String
    End Class


End Class
End Namespace
