' Wraps the server's Seguranca endpoints as synchronous calls on one client object: permission
' checks, the works and companies open to a user, login method and password rules, password
' expiry, deactivation and password change. Every method runs the same sequence on the inherited
' request state: set Resource to the endpoint path, optionally attach a request model with
' AddJsonBody, then call req.Execute(Me) so this instance itself is what gets sent. A 200 status
' is read as the result, through JsonConvert for scalars and MetodoLogin or through
' JsonConvertCustom.DeserializeDataSet for tables. Any other status becomes an exception from
' WebApiException.CriarException. Resource lives on the shared instance, so each call overwrites
' what the previous one set.
Imports UAUApi.Models.Seguranca
Imports Dradevio.Utils
Imports Newtonsoft.Json


Namespace wsSeguranca
    ''' <summary>
    ''' Holds no fields of its own; URI, token, Resource, AddJsonBody and req all come from
    ''' UAUApiServRequest.
    ''' </summary>
    Public Class Seguranca
       Inherits UAUApiServRequest


        ''' <summary>
        ''' Both values go straight to the base constructor and are not checked here.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends the program name and requested permission and returns the server's verdict; a body
        ''' of true yields True and false yields False.
        ''' </summary>
        Public Function ChecarPermissao(Programa As String, PermissaoSolicitada As EnumPermissaoUAU) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                ' Resource must be set before Execute, since the request is built from this
                ' instance, and it replaces whatever the last call on this object left.
                MyBase.Resource = "Seguranca\ChecarPermissao"

                Dim p As New ChecarPermissaoRequest()

                With p
                    .programa = Programa
                    .permissao_solicitada = PermissaoSolicitada

                End With

                ' Attaching the body has to precede Execute, otherwise the server receives no
                ' parameters.
                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' StatusCode is an HttpStatusCode, so 200 matches OK only; other success codes
                ' such as 204 fall into the error branch.
                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)

                Else
                    ' CriarException receives the whole response, so both status and body are
                    ' available to build the exception that is thrown here.
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, so failures from Execute,
                ' deserialization or CriarException reach the caller unchanged.
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Same exchange as ChecarPermissao, at its own endpoint, with the user name added to the
        ''' body as usuario.
        ''' </summary>
        Public Function ChecarPermissaoMob(Programa As String, PermissaoSolicitada As EnumPermissaoUAU, usuario As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ChecarPermissaoMob"

                Dim p As New ChecarPermissaoMobRequest()

                With p
                    .programa = Programa
                    .permissao_solicitada = PermissaoSolicitada
                    .usuario = usuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Scopes the check to one company and work; Empresa is Int16, so only -32768 to 32767 fit,
        ''' while ConsultarObrasPorUsuarioEmpresa takes an Int32 company.
        ''' </summary>
        Public Function ChecarPermissaoObra(Empresa As Int16, obra As String, Programa As String, PermissaoSolicitada As EnumPermissaoUAU) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ChecarPermissaoObra"

                Dim p As New ChecarPermissaoObraRequest()

                With p
                    .empresa = Empresa
                    .obra = obra
                    .programa = Programa
                    .permissao_solicitada = PermissaoSolicitada

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Sends no body, so the request carries only the endpoint and what the base instance
        ''' already holds.
        ''' </summary>
        Public Function BuscaObrasUsuario() As String
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\BuscaObrasUsuario"

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    ' The body must be a JSON string literal: "ABC" with its quotes comes back as
                    ' ABC.
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' The DataSet is built by JsonConvertCustom from the JSON body, so its tables and columns
        ''' are whatever the server returns.
        ''' </summary>
        Public Function ConsultarObrasEmpresasPorUsuario(strLoginUsuario As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ConsultarObrasEmpresasPorUsuario"

                Dim p As New ConsultarObrasEmpresasPorUsuarioRequest()

                With p
                    .login_usuario = strLoginUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Same request shape as ConsultarObrasEmpresasPorUsuario, with its own request model and
        ''' endpoint.
        ''' </summary>
        Public Function ConsultarObrasEmpresasContratosPorUsuario(strLoginUsuario As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ConsultarObrasEmpresasContratosPorUsuario"

                Dim p As New ConsultarObrasEmpresasContratosPorUsuarioRequest()

                With p
                    .login_usuario = strLoginUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Both the user and the Int32 company go in the body; the result is again a DataSet from
        ''' JsonConvertCustom.
        ''' </summary>
        Public Function ConsultarObrasPorUsuarioEmpresa(Usuario As String, Empresa As Int32) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ConsultarObrasPorUsuarioEmpresa"

                Dim p As New ConsultarObrasPorUsuarioEmpresaRequest()

                With p
                    .usuario = Usuario
                    .empresa = Empresa

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' No body is sent; a 200 body is mapped onto MetodoLogin by matching JSON property names.
        ''' </summary>
        Public Function ConsultarMetodoLogin() As MetodoLogin
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ConsultarMetodoLogin"

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of MetodoLogin)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' No body is sent; the rules come back as a DataSet.
        ''' </summary>
        Public Function ConsultarPrimeiraRegrasSenhaUau() As DataSet
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\ConsultarPrimeiraRegrasSenhaUau"

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return UAUApi.Models.JsonConvertCustom.DeserializeDataSet(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Returns the server's Boolean for this user; true yields True.
        ''' </summary>
        Public Function SenhaUsuarioExpirada(strUsuario As String) As Boolean
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\SenhaUsuarioExpirada"

                Dim p As New SenhaUsuarioExpiradaRequest()

                With p
                    .usuario = strUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Returns the server's integer as is, so a body of 15 yields 15; a non-numeric body makes
        ''' DeserializeObject throw, and the catch passes that on.
        ''' </summary>
        Public Function DiasRestantesExpiraSenhaUsr(strUsuario As String) As Int32
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\DiasRestantesExpiraSenhaUsr"

                Dim p As New DiasRestantesExpiraSenhaUsrRequest()

                With p
                    .usuario = strUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                If resp.StatusCode = 200 Then

                    Return JsonConvert.DeserializeObject(Of Int32)(resp.Content)

                Else
                    Throw WebApiException.CriarException(resp)

                End If

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' No result is read, so the status is the only signal of success.
        ''' </summary>
        Public Sub InativarUsuarioPorSenhaErrada(strUsuario As String)
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\InativarUsuarioPorSenhaErrada"

                Dim p As New InativarUsuarioPorSenhaErradaRequest()

                With p
                    .usuario = strUsuario

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' Any status other than 200 raises, even when the body is empty.
                If resp.StatusCode <> 200 Then
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try


        End Sub

        ''' <summary>
        ''' strSenha and strSenhaCriptografada are sent together as senha and senha_criptografada;
        ''' neither is derived or checked here, so the caller supplies both.
        ''' </summary>
        Public Sub AlterarSenha(strUsuario As String, strSenha As String, strSenhaCriptografada As String)
            Dim resp As RestSharp.RestResponse = Nothing


            Try

                MyBase.Resource = "Seguranca\AlterarSenha"

                Dim p As New AlterarSenhaRequest()

                With p
                    .usuario = strUsuario
                    .senha = strSenha
                    .senha_criptografada = strSenhaCriptografada

                End With

                MyBase.AddJsonBody(p)

                resp = req.Execute(Me)


                ' Any status other than 200 raises, even when the body is empty.
                If resp.StatusCode <> 200 Then
                    Throw WebApiException.CriarException(resp)
                End If

            Catch ex As Exception
                Throw
            End Try


        End Sub

    End Class
End Namespace
