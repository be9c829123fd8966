' Creates and checks nested tokens: each payload dictionary is signed with HS256 under
' KEY_ASSINATURA, and the signed token is then encrypted with direct AES-CBC/HMAC under
' KEY_CRIPTOGRAFIA. CriarTokenUsuario and CriarTokenIntegracao build claim sets and hand them to
' AssinarToken. ValidarToken and ValidarTokenWebHook undo both layers, apply the rules chosen by
' TipoToken, and return a TokenData whose payload is set only when valido is True. GetPayload,
' GetPayloadPix and the Retorna* readers turn such a payload into a ClaimsPrincipal or single
' values, with times kept as Unix seconds.
Imports System.Security.Claims
Imports System.Web.Script.Serialization
Imports System.IO
Imports System.Text
Public Class Token

    ''' <summary>
    ''' The ASCII bytes of this constant are the HS256 signing key for the inner layer. Together
    ''' with KEY_CRIPTOGRAFIA, it also forms the expected value of the "chave" claim in private and
    ''' webhook tokens.
    ''' </summary>
    Private Const KEY_ASSINATURA As String = "<KEY_ASSINATURA>"
    ''' <summary>
    ''' The ASCII bytes are used directly as the content key of the outer encryption layer
    ''' (JweAlgorithm.DIR), so their length must match what A128CBC_HS256 requires, which is 32
    ''' bytes.
    ''' </summary>
    Private Const KEY_CRIPTOGRAFIA As String = "<KEY_CRIPTOGRAFIA>"

    ''' <summary>
    ''' Selects which rule set ValidarToken applies after decryption. A value outside these three
    ''' leaves the result at its defaults, which means invalid.
    ''' </summary>
    Public Enum TipoToken
        privado = 0
        autenticacao = 1
        integracao = 2
    End Enum

    ''' <summary>
    ''' In every path of both validators, an invalid result carries a Nothing payload, so callers
    ''' can rely on valido alone.
    ''' </summary>
    Public Class TokenData
        Public Property valido As Boolean
        Public Property payload As Dictionary(Of String, Object)
    End Class

    Public Sub New()

        MyBase.New()
        ' ValidarToken and ValidarTokenWebHook build and return their own TokenData and never
        ' write to this property.
        dados = New TokenData

    End Sub

    Public Property dados As TokenData

    ''' <summary>
    ''' Runs once per AppDomain, on first use of Token, so the handler is registered a single time.
    ''' </summary>
    Shared Sub New()

        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly

    End Sub

    ''' <summary>
    ''' Resolves a failed assembly load by looking for "&lt;simple name&gt;.dll" in the application
    ''' base directory. Returning Nothing lets the runtime report the original load failure.
    ''' </summary>
    Private Shared Function ResolveAssembly(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly

        Dim assemblyToResolve As String = New System.Reflection.AssemblyName(args.Name).Name + ".dll"
        Dim pathToBin As String = AppDomain.CurrentDomain.BaseDirectory
        Dim pathToAssembly As String = Path.Combine(pathToBin, assemblyToResolve)
        If File.Exists(pathToAssembly) Then
            Return System.Reflection.Assembly.LoadFrom(pathToAssembly)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a user token that expires two hours after creation. When an integration token
    ''' sequence is supplied, only its first element is validated, and its "des" claim is copied
    ''' into the new token. An empty sequence makes ElementAt(0) throw.
    ''' </summary>
    Public Function CriarTokenUsuario(usuario As String, usuarioDradevio As String, tokenIntegracao As IEnumerable(Of String), Optional audience As String = Nothing) As String

        Try

            Dim exp As Double = RetornaDataExpiracaoToken()
            Dim des As String = String.Empty
            Dim payload As Dictionary(Of String, Object)

            If Not tokenIntegracao Is Nothing Then

                ' If this validation fails, the payload is Nothing, so the TryGetValue below
                ' throws and the exception reaches the caller through the rethrow.
                Dim resultadoTokenIntegracao = ValidarToken(tokenIntegracao.ElementAt(0), TipoToken.integracao)
                Dim data = resultadoTokenIntegracao.payload

                If data.TryGetValue("des", des) Then
                    des = data.Values(1)
                Else
                    des = String.Empty
                End If

            End If

            ' The "des" claim is always written, as an empty string when no integration token was
            ' given, so RetornaCodigoDesenvolvedor finds the key on every user token.
            payload = New Dictionary(Of String, Object) From {
                {"exp", exp},
                {"usr", usuario},
                {"usu", usuarioDradevio},
                {"des", des}
            }



            ' The "aud" claim is added only for a non-empty audience. ValidarToken rejects an
            ' autenticacao token without "aud" whenever the caller passes an audience.
            If Not String.IsNullOrEmpty(audience) Then
                payload.Add("aud", audience)
            End If

            Return AssinarToken(payload)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' The "nbf" claim is not checked against the clock anywhere in this class. The integration
    ''' token has no "exp", so ValidarToken keeps accepting it for as long as the keys stay the
    ''' same. criadoEm is expected in Unix seconds, for example from RetornaDataAtivacaoToken.
    ''' </summary>
    Public Function CriarTokenIntegracao(numero_desenvolvedor As String, criadoEm As Double) As String

        Try
            Dim payload As Dictionary(Of String, Object) = New Dictionary(Of String, Object) From
                {
                 {"nbf", criadoEm},
                 {"des", numero_desenvolvedor}
            }

            Return AssinarToken(payload)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Gives whole seconds since 1970-01-01 UTC, rounded to the nearest second.
    ''' </summary>
    Public Function RetornaDataAtivacaoToken() As Double

        Return Math.Round((DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds)

    End Function

    Public Function RetornaDataExpiracaoToken() As Double

        ' Works like RetornaDataAtivacaoToken, shifted two hours ahead. For example, a current
        ' time of 1,700,000,000 yields 1,700,007,200.
        Return Math.Round((DateTime.UtcNow.AddHours(2) - New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)).TotalSeconds)

    End Function

    ''' <summary>
    ''' Decrypts the outer layer, verifies the HS256 signature, and deserializes the JSON into
    ''' claims. Any failure, such as a wrong key, tampering, malformed text or an unparsable exp,
    ''' lands in the Catch and yields an invalid result instead of an exception.
    ''' </summary>
    Public Function ValidarToken(token As String, tipo As TipoToken, Optional audience As String = Nothing) As TokenData

        Dim dados = New TokenData
        Dim claims As Dictionary(Of String, Object)

        Try

            Dim serializer As New JavaScriptSerializer()
            claims = serializer.Deserialize(Of Dictionary(Of String, Object))(Jose.JWT.Decode(Jose.JWT.Decode(token, Encoding.ASCII.GetBytes(KEY_CRIPTOGRAFIA), Jose.JweAlgorithm.DIR, Jose.JweEncryption.A128CBC_HS256), Encoding.ASCII.GetBytes(KEY_ASSINATURA)))
            Dim exp As Object = Nothing
            Dim exp_data As DateTime = Nothing

            ' When claims is Nothing, or tipo matches no branch, dados keeps its defaults: valido
            ' False and payload Nothing.
            If Not claims Is Nothing Then

                If tipo = TipoToken.autenticacao Then

                    ' The audience check applies only to autenticacao tokens, and only when the
                    ' caller supplies an audience. The comparison is an exact, case-sensitive
                    ' string match.
                    If Not String.IsNullOrEmpty(audience) Then

                        Dim aud = Nothing

                        If claims.TryGetValue("aud", aud) Then

                            If aud.ToString <> audience Then
                                dados.valido = False
                                dados.payload = Nothing
                                Return dados
                            End If

                        Else
                            dados.valido = False
                            dados.payload = Nothing
                            Return dados
                        End If

                    End If

                    If claims.TryGetValue("exp", exp) Then

                        ' An exp equal to the current second already counts as expired. For
                        ' example, exp 1,700,007,200 is valid only while UtcNow is earlier than
                        ' that instant.
                        If FromUnixTime(Long.Parse(exp.ToString)) <= DateTime.UtcNow Then
                            dados.valido = False
                            dados.payload = Nothing
                        Else
                            dados.valido = True
                            dados.payload = claims
                        End If

                    Else
                        dados.valido = False
                        dados.payload = Nothing
                    End If

                ElseIf tipo = TipoToken.privado Then

                    Dim chave As String = String.Empty
                    If claims.TryGetValue("chave", chave) Then

                        ' Passes only when "chave" equals the two key constants joined in
                        ' encryption-then-signature order.
                        If chave <> KEY_CRIPTOGRAFIA & KEY_ASSINATURA Then
                            dados.valido = False
                            dados.payload = Nothing
                        Else
                            dados.valido = True
                            dados.payload = claims
                        End If

                    Else
                        dados.valido = False
                        dados.payload = Nothing
                    End If

                ElseIf tipo = TipoToken.integracao Then

                    Dim nbf As Double
                    Dim nbf_data As DateTime = Nothing

                    ' Validity here depends only on "nbf" being present. The converted date in
                    ' nbf_data does not affect the result.
                    If claims.TryGetValue("nbf", nbf) Then
                        nbf_data = FromUnixTime(Long.Parse(nbf.ToString))

                        dados.valido = True
                        dados.payload = claims

                    Else

                        dados.valido = False
                        dados.payload = Nothing

                    End If

                End If

            End If

            Return dados

        Catch ex As Exception

            dados.valido = False
            dados.payload = Nothing
            Return dados

        End Try

    End Function

    ''' <summary>
    ''' Applies the same decryption and "chave" rule as the privado branch of ValidarToken, without
    ''' taking a type. Errors likewise produce an invalid result rather than an exception.
    ''' </summary>
    Public Function ValidarTokenWebHook(token As String) As TokenData

        Dim dados = New TokenData
        Dim claims As Dictionary(Of String, Object)

        Try

            Dim serializer As New JavaScriptSerializer()
            claims = serializer.Deserialize(Of Dictionary(Of String, Object))(Jose.JWT.Decode(Jose.JWT.Decode(token, Encoding.ASCII.GetBytes(KEY_CRIPTOGRAFIA), Jose.JweAlgorithm.DIR, Jose.JweEncryption.A128CBC_HS256), Encoding.ASCII.GetBytes(KEY_ASSINATURA)))
            Dim exp_data As DateTime = Nothing

            If Not claims Is Nothing Then

                Dim chave As String = String.Empty

                If claims.TryGetValue("chave", chave) Then

                    If chave <> KEY_CRIPTOGRAFIA & KEY_ASSINATURA Then

                        dados.valido = False
                        dados.payload = Nothing

                    Else

                        dados.valido = True
                        dados.payload = claims

                    End If

                Else

                    dados.valido = False
                    dados.payload = Nothing

                End If

            End If

            Return dados

        Catch ex As Exception

            dados.valido = False
            dados.payload = Nothing
            Return dados

        End Try

    End Function

    ''' <summary>
    ''' Builds an identity with authentication type "Federation". Because it has a non-empty
    ''' authentication type, IsAuthenticated is true. Only the seven listed keys become string
    ''' claims under their raw key names, and any other key is dropped. No claim uses
    ''' ClaimTypes.Name, so Identity.Name stays Nothing.
    ''' </summary>
    Public Function GetPayload(payloadData As Dictionary(Of String, Object)) As ClaimsPrincipal

        Try

            Dim identity = New ClaimsIdentity("Federation", ClaimTypes.Name, ClaimTypes.Role)

            Dim claims = New List(Of Claim)

            If Not payloadData Is Nothing Then

                For Each dado In payloadData

                    Select Case dado.Key

                        ' Unlike the keys below, "exp" and "usr" get no Nothing check, so a
                        ' Nothing value throws NullReferenceException, which is rethrown to the
                        ' caller.
                        Case "exp"

                            claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))

                        Case "usr"

                            claims.Add(New Claim(dado.Key, dado.Value.ToString, "http://www.w3.org/2001/XMLSchema#string"))

                        Case "usu"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString, "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))

                            End If

                        Case "nbf"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If
                        Case "des"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If

                        Case "aud"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If

                        Case "chave"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If
                    End Select

                Next

            End If

            identity.AddClaims(claims)
            Return New ClaimsPrincipal(identity)

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' The argument is Unix seconds. Values beyond the range of DateTime make AddSeconds throw
    ''' ArgumentOutOfRangeException, which propagates out of the validators' callers unless they
    ''' catch it, as ValidarToken does.
    ''' </summary>
    Public Function FromUnixTime(unixTime As Long) As DateTime
        Try
            Return New DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).AddSeconds(unixTime)
        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Returns the "des" value as text. It returns an empty string when the payload is Nothing,
    ''' when the key is absent, or when its value is Nothing.
    ''' </summary>
    Public Function RetornaCodigoDesenvolvedor(payloadData As Dictionary(Of String, Object)) As String
        Try

            If Not payloadData Is Nothing Then

                For Each dado In payloadData

                    Select Case dado.Key

                        Case "des"

                            If Not dado.Value Is Nothing Then
                                Return dado.Value.ToString
                            Else
                                Return String.Empty
                            End If

                    End Select

                Next

            End If

            Return String.Empty

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Works like RetornaCodigoDesenvolvedor, but for "nbf". The result is the raw value as text,
    ''' for example "1700000000", not a formatted date.
    ''' </summary>
    Public Function RetornaDataAtivacaoDesenvolvedor(payloadData As Dictionary(Of String, Object)) As String

        Try

            If Not payloadData Is Nothing Then

                For Each dado In payloadData

                    Select Case dado.Key

                        Case "nbf"

                            If Not dado.Value Is Nothing Then
                                Return dado.Value.ToString
                            Else
                                Return String.Empty
                            End If

                    End Select

                Next

            End If

            Return String.Empty

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Signs first and encrypts second, the reverse of the order in which ValidarToken undoes the
    ''' layers. Both constants must therefore match on the creating side and the validating side.
    ''' </summary>
    Private Function AssinarToken(payload As Dictionary(Of String, Object)) As String

        Try

            Return Jose.JWT.Encode(Jose.JWT.Encode(payload, Encoding.ASCII.GetBytes(KEY_ASSINATURA), Jose.JwsAlgorithm.HS256), Encoding.ASCII.GetBytes(KEY_CRIPTOGRAFIA), Jose.JweAlgorithm.DIR, Jose.JweEncryption.A128CBC_HS256)

        Catch ex As Exception

            Throw

        End Try

    End Function

    Public Function DecodificaTokenJWT(token As String) As String
        Try
            ' JwtSecurityTokenHandler.ReadToken parses the token without checking any signature.
            ' The result is only the handler's text form of the parsed token.
            Return (New System.IdentityModel.Tokens.Jwt.JwtSecurityTokenHandler).ReadToken(token).ToString

        Catch ex As Exception
            Throw

        End Try
    End Function


    ''' <summary>
    ''' Produces the same claims as GetPayload, key for key, including the identical handling of
    ''' Nothing values.
    ''' </summary>
    Public Function GetPayloadPix(payloadData As Dictionary(Of String, Object)) As ClaimsPrincipal

        Try

            Dim identity = New ClaimsIdentity("Federation", ClaimTypes.Name, ClaimTypes.Role)

            Dim claims = New List(Of Claim)

            If Not payloadData Is Nothing Then

                For Each dado In payloadData

                    Select Case dado.Key

                        Case "exp"

                            claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))

                        Case "usr"

                            claims.Add(New Claim(dado.Key, dado.Value.ToString, "http://www.w3.org/2001/XMLSchema#string"))

                        Case "usu"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString, "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))

                            End If

                        Case "nbf"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If
                        Case "des"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If

                        Case "aud"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If

                        Case "chave"
                            If Not dado.Value Is Nothing Then
                                claims.Add(New Claim(dado.Key, dado.Value.ToString(), "http://www.w3.org/2001/XMLSchema#string"))
                            Else
                                claims.Add(New Claim(dado.Key, "", "http://www.w3.org/2001/XMLSchema#string"))
                            End If
                    End Select

                Next

            End If

            identity.AddClaims(claims)
            Return New ClaimsPrincipal(identity)

        Catch ex As Exception

            Throw

        End Try

    End Function


End Class
