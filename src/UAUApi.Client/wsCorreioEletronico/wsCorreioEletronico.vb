' Sends internal mail through the server's CorreioEletronico endpoints. Both methods copy the
' message, recipients, sender and subject into a request model, attach it as the JSON body, and
' execute it on the inherited req. They differ only in how they treat the reply. EnviarMailInterno
' raises on any non-200 status and returns nothing. EnviarMailInternoUau does not test the status
' itself and returns whatever ResultadoExecucao WebApiException.CriarResultadoExecucao builds from
' it.
Imports System
Imports RestSharp
Imports UAUApi.Models

Namespace wsCorreioEletronico

    Public Class wsCorreioEletronico
        Inherits UAUApiServRequest

        Sub New(URIApiServer As String, token As String)

            MyBase.New(URIApiServer, token)

        End Sub

        ''' <summary>
        ''' Correio eletrônico
        ''' Enviar email interno
        ''' </summary>
        Public Sub EnviarMailInterno(Msg As String, Destino As String, Login As String, Assunto As String)

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorreioEletronico\EnviarMailInterno"

                Dim dt As New CorreioEletronico.EnviarMailInternoRequest

                dt.msg = Msg
                dt.destino = Destino
                dt.login = Login
                dt.assunto = Assunto

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If Response.StatusCode <> Net.HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(Response)
                End If
            Catch ex As Exception
                Throw

            End Try
            Return
        End Sub

        ''' <summary>
        ''' Correio Eletrônico
        ''' Enviar Email Interno UAU
        ''' </summary>
        Public Function EnviarMailInternoUau(mensagemEnvio As String, usuariosUAUDestino As String, usuarioUAUEnvio As String, Assunto As String) As ResultadoExecucao

            Dim Response As RestResponse = Nothing

            Try

                Me.Resource = "CorreioEletronico\EnviarMailInternoUau"

                Dim dt As New CorreioEletronico.EnviarMailInternoUauRequest

                dt.mensagem_envio = mensagemEnvio
                dt.usuariosuau_destino = usuariosUAUDestino
                dt.usuariouau_envio = usuarioUAUEnvio
                dt.assunto = Assunto

                MyBase.AddJsonBody(dt)

                Response = req.Execute(Me)

                ' The status is handed over together with the response instead of being tested
                ' here, so a failed send reaches the caller as a ResultadoExecucao value. Only
                ' exceptions raised by Execute or by CriarResultadoExecucao propagate.
                Return WebApiException.CriarResultadoExecucao(Response.StatusCode, Response)
            Catch ex As Exception
                Throw

            End Try
            Return Nothing
        End Function

    End Class

End Namespace
