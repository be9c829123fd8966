' Action filter that refuses, with a 400 response, requests whose body or bound action arguments
' look like SQL injection. OnActionExecuting first skips routes listed by path fragment and XML
' payloads, then passes the body and the JSON-serialized arguments to ContainsSqlInjection. That
' check rejects on any critical pattern, and on classic injection patterns unless an
' authentication route has the match inside a password-like field. Otherwise it rejects on a score
' that AnalyzeFieldValue sums over all JSON string values. Authentication routes get a higher
' score threshold, and sensitive fields get lighter weights.
Imports System.Web.Http.Controllers
Imports System.Web.Http.Filters
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Public Class SqlInjectionValidationFilter
    Inherits ActionFilterAttribute

    ''' <summary>
    ''' Matched as substrings of the lower-cased property name, so names such as novaSenha or
    ''' accessToken count as sensitive.
    ''' </summary>
    Private ReadOnly sensitiveFields As String() = {
        "senha", "password", "pass", "pwd", "secret", "token"
    }

    ''' <summary>
    ''' Any match here rejects at once, on every route and in every field.
    ''' </summary>
    Private ReadOnly criticalPatterns As String() = {
        "\bxp_\w+",
        "\bsp_executesql\b",
        "\bWAITFOR\s+DELAY\b",
        "\bSHUTDOWN\b",
        "\bBULK\s+INSERT\b",
        "\bOPENROWSET\b",
        "\bOPENQUERY\b",
        "\bEXEC\s*\(",
        "\bEXECUTE\s*\(",
        ";\s*DROP\b",
        ";\s*DELETE\b",
        ";\s*UPDATE\b",
        ";\s*INSERT\b"
    }

    ''' <summary>
    ''' Compiled with Singleline so the lazy gaps can span newlines; only these patterns can be
    ''' excused by IsPatternInSensitiveField.
    ''' </summary>
    Private ReadOnly classicInjectionPatterns As String() = {
        "'.*?\bOR\b.*?[=<>]",
        "'.*?\bOR\b.*?\bLIKE\b",
        "'.*?\bAND\b.*?[=<>]",
        "\bOR\b.*?\[[\w_]+\].*?[=<>]",
        "\bOR\b.*?\[[\w_]+\].*?\bLIKE\b",
        "'.*?--",
        "'.*?/\*",
        "'.*?;\s*(SELECT|DROP|DELETE|UPDATE|INSERT)",
        "\bOR\b\s+['""]?\d+\s*[=<>]\s*['""]?\d+",
        "\bAND\b\s+['""]?\d+\s*[=<>]\s*['""]?\d+",
        "'\s*\bOR\b\s*'[^']*'\s*=\s*'",
        "\bUNION\b.*?\bSELECT\b"
    }

    ''' <summary>
    ''' Scored once for each isolated occurrence, not just once for each pattern.
    ''' </summary>
    Private ReadOnly sqlCommandPatterns As String() = {
        "\b(SELECT|INSERT|UPDATE|DELETE|DROP|UNION|ALTER|CREATE)\b",
        "\bCONCAT\s*\(",
        "\bCHAR\s*\(",
        "\bCAST\s*\("
    }

    ''' <summary>
    ''' Each pattern that matches adds one fixed weight, however often it occurs.
    ''' </summary>
    Private ReadOnly specialCharPatterns As String() = {
        "--\s*$",
        "/\*.*?\*/",
        "'{3,}",
        "\[[\w_]+\]"
    }

    Public Overrides Sub OnActionExecuting(actionContext As HttpActionContext)
        Try
            ' Exemptions compare the lower-cased path by substring, so any path containing one of
            ' these words anywhere skips every check; the mixed-case literals are lower-cased so
            ' they can match.
            If actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("rotinasgerais") Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("ConsultarDadosDemonstrativoPagtoCliente".ToLower()) Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("anexo") Or
                   actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("proposta") Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("pessoas") Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("gerarprocesso") Or
                   actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("buscaunidades") Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("consultarcontasrecebercalc") Or actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("configgerais".ToLower()) Then
                Return
            End If
            Dim requestContent As String = String.Empty
            ' The body is read synchronously here; a read failure is swallowed and leaves
            ' requestContent empty, so only the arguments are checked.
            If actionContext.Request.Content IsNot Nothing Then
                Try
                    Dim contentTask = actionContext.Request.Content.ReadAsStringAsync()
                    contentTask.Wait()
                    requestContent = contentTask.Result
                    ' Skips all checks when a JSON property name contains xml (case-sensitive) or
                    ' the content type mentions xml.
                    If Regex.IsMatch(requestContent, """[^""]*xml[^""]*""\s*:") OrElse actionContext.Request.Content.Headers.ContentType?.MediaType?.Contains("xml") Then
                        Return
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Raises the scoring threshold from 8 to 12 and enables the sensitive-field exemption.
            Dim isAuthRoute As Boolean = actionContext.Request.RequestUri.AbsolutePath.ToLower().Contains("autenticador")

            If Not String.IsNullOrWhiteSpace(requestContent) Then
                If ContainsSqlInjection(requestContent, isAuthRoute) Then
                    actionContext.Response = actionContext.Request.CreateResponse(
                        HttpStatusCode.BadRequest,
                        New With {.message = "Requisição contém caracteres ou padrões inválidos"}
                    )
                    Return
                End If
            End If
            ' Values bound from the URI or body are checked again as one JSON array; a
            ' serialization failure leaves the string empty and skips this check.
            Dim actionArguments As Dictionary(Of String, Object) = actionContext.ActionArguments
            If actionArguments IsNot Nothing AndAlso actionArguments.Count > 0 Then
                Dim argumentsContent As String = String.Empty
                Try
                    argumentsContent = JsonConvert.SerializeObject(actionArguments.Values)
                Catch ex As Exception
                End Try
                If Not String.IsNullOrWhiteSpace(argumentsContent) Then
                    If ContainsSqlInjection(argumentsContent, isAuthRoute) Then
                        actionContext.Response = actionContext.Request.CreateResponse(
                            HttpStatusCode.BadRequest,
                            New With {.message = "Requisição contém caracteres ou padrões inválidos"}
                        )
                        Return
                    End If
                End If
            End If
            ' Reached only when neither the body nor the arguments were rejected.
            MyBase.OnActionExecuting(actionContext)
        Catch ex As Exception
            ' Any unexpected error also ends the request with 400 instead of running the action.
            actionContext.Response = actionContext.Request.CreateResponse(
                HttpStatusCode.BadRequest,
                New With {.message = "Erro ao processar requisição"}
            )
        End Try
    End Sub

    Private Function ContainsSqlInjection(content As String, isAuthRoute As Boolean) As Boolean
        If String.IsNullOrWhiteSpace(content) Then Return False

        For Each pattern In criticalPatterns
            Try
                ' A new Regex is built on every call; a pattern that throws is skipped rather than
                ' failing the request.
                Dim criticalRegex = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                If criticalRegex.IsMatch(content) Then
                    Return True
                End If
            Catch ex As Exception
                Continue For
            End Try
        Next

        For Each pattern In classicInjectionPatterns
            Try
                Dim injectionRegex = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)
                If injectionRegex.IsMatch(content) Then
                    ' The whole content matched; the pattern is then excused if any sensitive
                    ' field's own value matches it.
                    If isAuthRoute AndAlso IsPatternInSensitiveField(content, pattern) Then
                        Continue For
                    Else
                        Return True
                    End If
                End If
            Catch ex As Exception
                Continue For
            End Try
        Next

        ' Reached when no critical pattern and no unexcused classic pattern matched.
        Return AnalyzeWithContext(content, isAuthRoute)
    End Function

    ''' <summary>
    ''' The JSON path $..* visits every descendant; array elements have no property name and so
    ''' never count as sensitive, and text that is not JSON returns False.
    ''' </summary>
    Private Function IsPatternInSensitiveField(content As String, pattern As String) As Boolean
        Try
            Dim jsonObject = JToken.Parse(content)
            Dim patternRegex = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline Or RegexOptions.Singleline)

            ' Buscar campos sensíveis no JSON
            For Each token As JToken In jsonObject.SelectTokens("$..*")
                If token.Type = JTokenType.String Then
                    Dim fieldName = TryCast(token.Parent, JProperty)?.Name?.ToLower()
                    Dim fieldValue As String = token.ToString()

                    If patternRegex.IsMatch(fieldValue) AndAlso IsSensitiveField(fieldName) Then
                        Return True
                    End If
                End If
            Next
        Catch
        End Try
        Return False
    End Function

    Private Function AnalyzeWithContext(content As String, isAuthRoute As Boolean) As Boolean
        Dim suspiciousScore = 0
        ' Scores from all string values add up, so two fields that each hold an isolated select
        ' word (4 + 4) reach 8 and are rejected outside authentication routes.
        Dim threshold As Integer = If(isAuthRoute, 12, 8)

        Try
            Dim jsonObject = JToken.Parse(content)

            For Each token As JToken In jsonObject.SelectTokens("$..*")
                If token.Type = JTokenType.String Then
                    Dim fieldName = TryCast(token.Parent, JProperty)?.Name?.ToLower()
                    Dim fieldValue As String = token.ToString()

                    If IsSensitiveField(fieldName) Then
                        suspiciousScore += AnalyzeFieldValue(fieldValue, True)
                    Else
                        suspiciousScore += AnalyzeFieldValue(fieldValue, False)
                    End If
                End If
            Next
        Catch
            ' Content that is not JSON is scored once as a whole, with the route flag used as the
            ' sensitive flag, so authentication routes get the lighter weights.
            suspiciousScore = AnalyzeFieldValue(content, isAuthRoute)
        End Try

        Return suspiciousScore >= threshold
    End Function

    ''' <summary>
    ''' In each weight pair, the first value is for sensitive fields and the second for ordinary
    ''' ones. For example, 'update and delete' in an ordinary field scores 4 + 4 for the two
    ''' isolated commands plus 2 × 6 for the repeat count, 20 in total.
    ''' </summary>
    Private Function AnalyzeFieldValue(value As String, isSensitiveField As Boolean) As Integer
        If String.IsNullOrWhiteSpace(value) Then Return 0

        Dim score = 0

        For Each pattern In specialCharPatterns
            Try
                Dim specialRegex = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                If specialRegex.IsMatch(value) Then
                    score += If(isSensitiveField, 2, 6)
                End If
            Catch ex As Exception
                Continue For
            End Try
        Next

        For Each pattern In sqlCommandPatterns
            Try
                Dim commandRegex = New Regex(pattern, RegexOptions.IgnoreCase Or RegexOptions.Multiline)
                Dim matches = commandRegex.Matches(value)

                For Each commandMatch As Match In matches
                    If IsIsolatedMatch(value, commandMatch) Then
                        score += If(isSensitiveField, 2, 4)
                    End If
                Next
            Catch ex As Exception
                Continue For
            End Try
        Next

        ' '{3,} is also in specialCharPatterns, so three quotes in an ordinary field add 6 + 10 =
        ' 16.
        If Regex.IsMatch(value, "'{3,}") Then
            score += If(isSensitiveField, 5, 10)
        End If
        ' Counts every occurrence without the isolation check and is not lowered for sensitive
        ' fields; a single command adds nothing here.
        Dim selectCount = Regex.Matches(value, "\b(SELECT|INSERT|UPDATE|DELETE|DROP|UNION)\b", RegexOptions.IgnoreCase).Count
        If selectCount > 1 Then
            score += (selectCount * 6)
        End If

        If Regex.IsMatch(value, "'.*?\b(OR|AND)\b.*?[=<>]", RegexOptions.IgnoreCase) Then
            score += If(isSensitiveField, 8, 15)
        End If

        If Regex.IsMatch(value, "\b(OR|AND)\b.*?\[[\w_]+\]", RegexOptions.IgnoreCase) Then
            score += If(isSensitiveField, 7, 12)
        End If

        If Regex.IsMatch(value, "\b(OR|AND)\b.*?\bLIKE\b.*?[%_]", RegexOptions.IgnoreCase) Then
            score += If(isSensitiveField, 7, 12)
        End If

        Return score
    End Function

    Private Function IsSensitiveField(fieldName As String) As Boolean
        If String.IsNullOrWhiteSpace(fieldName) Then Return False
        Return sensitiveFields.Any(Function(f) fieldName.ToLower().Contains(f))
    End Function

    ''' <summary>
    ''' Treats the string's start and end as spaces and requires neighbours that are neither letters
    ''' nor digits, Unicode letters included.
    ''' </summary>
    Private Function IsIsolatedMatch(content As String, match As Match) As Boolean
        Dim startIndex = match.Index
        Dim endIndex = startIndex + match.Length

        Dim charBefore = If(startIndex > 0, content(startIndex - 1), " "c)
        Dim charAfter = If(endIndex < content.Length, content(endIndex), " "c)

        Return Not Char.IsLetterOrDigit(charBefore) AndAlso Not Char.IsLetterOrDigit(charAfter)
    End Function

End Class
