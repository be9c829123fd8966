' Exposes each endpoint under the InadimplenciaRecuperacao resource as a typed method on one
' client class. Every method runs the same sequence: it sets the inherited Resource path, copies
' its arguments into a request model, attaches that model with AddJsonBody, runs req.Execute(Me),
' and then either reads the body or throws the exception built by WebApiException.CriarException
' when the status is not 200. Results come back as a DataSet from
' JsonConvertCustom.DeserializeDataSet, as a Boolean, Integer or TipoExcluirEtapa from
' JsonConvert, or not at all for the Subs. Resource is state on the instance that each call
' overwrites, so it must be assigned before Execute runs.
Imports System.Net
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.InadimplenciaRecuperacao

Namespace wsInadimplenciaRecuperacao

    ''' <summary>
    ''' Declares no fields of its own, so nothing is cached between calls; the only state a call
    ''' touches is what it sets on the base class, such as Resource, just before sending.
    ''' </summary>
    Public Class wsInadimplenciaRecuperacao : Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server URI and token straight to the base constructor and does nothing else,
        ''' so every request this instance sends uses those two values.
        ''' </summary>
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends the six stage fields as given and returns nothing; the response body is never
        ''' read. ativoInativo goes out as a raw Byte, unlike ConsultarEtapas, which takes the
        ''' AtivoInativoEtapa enum for its filter.
        ''' </summary>
        Public Sub GravarEtapa(numeroEtapa As Integer, diasAtraso As Integer, tituloEtapa As String, descEtapa As String, dataCadastro As DateTime, ativoInativo As Byte)
            ' Declared before the Try so it is in scope for the status check; it is only assigned
            ' once Execute returns.
            Dim response As RestResponse = Nothing

            Try
                ' The path is set on this instance rather than passed to Execute, so it has to be
                ' assigned before the Execute call below or the request would go to whatever path
                ' the previous call left behind.
                Resource = "InadimplenciaRecuperacao\GravarEtapa"
                Dim request = New GravarEtapaRequest With {
                    .numero_etapa = numeroEtapa,
                    .dias_atraso = diasAtraso,
                    .titulo_etapa = tituloEtapa,
                    .desc_etapa = descEtapa,
                    .data_cadastro = dataCadastro,
                    .ativo_inativo = ativoInativo
                }
                ' Attaching the model must also happen before Execute, since Execute receives the
                ' instance and sends whatever body it holds at that moment.
                AddJsonBody(request)
                ' Passing Me hands the whole client to Execute, so the Resource and body set above
                ' travel with it; if Execute throws, response stays Nothing and the Catch rethrows
                ' before anything reads it.
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its stack trace intact, so the
                ' caller sees exactly what Execute, CriarException or the deserializer raised; the
                ' Catch adds no handling of its own.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes a stage by number. As in the Sub methods, any non-OK status throws here, even
        ''' when the body is empty. On success, the body is parsed into TipoExcluirEtapa.
        ''' </summary>
        Public Function ExcluirEtapa(NumeroEtapa As Integer) As TipoExcluirEtapa
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ExcluirEtapa"
                Dim request = New ExcluirEtapaRequest With {
                    .numero_etapa = NumeroEtapa
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    ' Newtonsoft fills the TipoExcluirEtapa members whose names match the JSON and
                    ' ignores any extra JSON members, so a reply missing a member leaves that
                    ' member at its default instead of failing.
                    Return JsonConvert.DeserializeObject(Of TipoExcluirEtapa)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Looks up one general stage: codigoEtapa is copied into codigo_etapa, and whatever tables
        ''' the reply holds are returned as the DataSet built by JsonConvertCustom.
        ''' </summary>
        Public Function ConsultarEtapaPorCodigo(codigoEtapa As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarEtapaPorCodigo"
                Dim request = New ConsultarEtapaPorCodigoRequest With {
                    .codigo_etapa = codigoEtapa
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                ' Success is only an exact 200; a 204 No Content or a 201 still goes to
                ' CriarException, so a reply with no rows must arrive as 200 for the DataSet to be
                ' built.
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Lists general stages filtered by the AtivoInativoEtapa value, which is put into
        ''' ativo_inativo unchanged; the client does no filtering of its own on the returned
        ''' DataSet.
        ''' </summary>
        Public Function ConsultarEtapas(ativoInativo As AtivoInativoEtapa) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarEtapas"
                Dim request = New ConsultarEtapasRequest With {
                    .ativo_inativo = ativoInativo
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Saves a note for a stage, keyed by numeroObs and numeroEtapa. The error rule is the same
        ''' as GravarEtapa: any non-OK status raises.
        ''' </summary>
        Public Sub GravarObservacaoEtapa(numeroObs As Integer, numeroEtapa As Integer, obsEtapa As String, dataCadastro As DateTime)
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\GravarObservacaoEtapa"
                ' obsEtapa is copied without any length or Nothing check, so an empty or Nothing
                ' note reaches the serializer exactly as the caller passed it.
                Dim request = New GravarObservacaoEtapaRequest With {
                    .numero_obs = numeroObs,
                    .numero_etapa = numeroEtapa,
                    .obs_etapa = obsEtapa,
                    .data_cadastro = dataCadastro
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes one stage note by the two key values placed in num_igo and num_ieg_igo. The
        ''' Boolean is read from the body, so a body of "true" gives True; a False reply still has
        ''' status 200 and does not throw, so callers must check the return value as well as catch
        ''' exceptions.
        ''' </summary>
        Public Function ExcluirObservacaoEtapa(Num_igo As Integer, NumIeg_igo As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ExcluirObservacaoEtapa"
                Dim request = New ExcluirObservacaoEtapaRequest With {
                    .num_igo = Num_igo,
                    .num_ieg_igo = NumIeg_igo
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Fills the same num_igo and num_ieg_igo pair as ExcluirObservacaoEtapa, so the key a
        ''' caller reads here can be passed unchanged to that delete.
        ''' </summary>
        Public Function ConsultarObservacaoEtapaPorChavePrimaria(Num_igo As Integer, NumIeg_igo As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarObservacaoEtapaPorChavePrimaria"
                Dim request = New ConsultarObservacaoEtapaPorChavePrimariaRequest With {
                    .num_igo = Num_igo,
                    .num_ieg_igo = NumIeg_igo
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Unlike every other method in this class, it attaches no JSON body, so the request
        ''' carries only the Resource path and whatever the base class adds.
        ''' </summary>
        Public Function ConsultarObservacoes() As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarObservacoes"
                ' Execute runs straight after the path is set because there is no request model to
                ' build or attach.
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns the notes of one stage; codEtapa is sent in the cod_etapa field, a different
        ''' field name from the codigo_etapa used by ConsultarEtapaPorCodigo.
        ''' </summary>
        Public Function ConsultarObservacoesPorEtapa(codEtapa As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarObservacoesPorEtapa"
                Dim request = New ConsultarObservacoesPorEtapaRequest With {
                    .cod_etapa = codEtapa
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Sends the empresa, obra and venda triple and parses the body as an Integer. A body of
        ''' "17" returns 17; a body that is not a JSON integer makes JsonConvert throw, and that
        ''' exception is rethrown as is.
        ''' </summary>
        Public Function InseriParcelaInadimplente(empresa As Integer, obra As String, venda As Integer) As Integer
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\InseriParcelaInadimplente"
                Dim request = New InseriParcelaInadimplenteRequest With {
                    .empresa = empresa,
                    .obra = obra,
                    .venda = venda
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Takes the same empresa, obra and venda triple as InseriParcelaInadimplente, so the
        ''' values used for an insert can be used here to read the installments back as a DataSet.
        ''' </summary>
        Public Function ConsultarParcelaInadimplente(empresa As Integer, obra As String, venda As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarParcelaInadimplente"
                Dim request = New ConsultarParcelaInadimplenteRequest With {
                    .empresa = empresa,
                    .obra = obra,
                    .venda = venda
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Changes a recovery case's status and returns nothing. The parameter condigoRecup fills
        ''' codigo_recup, and status goes into the request model as the StatusRecuperacao value the
        ''' caller passed.
        ''' </summary>
        Public Sub AlterarStatusRecuperacao(condigoRecup As Integer, status As StatusRecuperacao)
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\AlterarStatusRecuperacao"
                Dim request = New AlterarStatusRecuperacaoRequest With {
                    .codigo_recup = condigoRecup,
                    .status = status
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Uses the same codigo_recup and status pair as AlterarStatusRecuperacao, but returns the
        ''' matching rows as a DataSet instead of changing anything.
        ''' </summary>
        Public Function ConsultarRecuperacao(codigoRecup As Integer, status As StatusRecuperacao) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarRecuperacao"
                Dim request = New ConsultarRecuperacaoRequest With {
                    .codigo_recup = codigoRecup,
                    .status = status
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' All three filters are plain strings placed into the request as given; the client does
        ''' not split, join or check the list formats, so callers must already pass them in the form
        ''' the service accepts.
        ''' </summary>
        Public Function ConsultarGridRecuperacao(listaEmpObr As String, usuarioResponsavel As String, listaDeStatus As String) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarGridRecuperacao"
                Dim request = New ConsultarGridRecuperacaoRequest With {
                    .listaemp_obr = listaEmpObr,
                    .usuario_responsavel = usuarioResponsavel,
                    .listade_status = listaDeStatus
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the Boolean parsed from the body. False is a normal 200 answer, not an error, so
        ''' only a non-200 status or an unparsable body raises.
        ''' </summary>
        Public Function ValidarParcelaEmContasReceber(codigoRecup As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ValidarParcelaEmContasReceber"
                Dim request = New ValidarParcelaEmContasReceberRequest With {
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' nomeResponsavel is sent without trimming or case changes, so any filtering by name is
        ''' left entirely to the service.
        ''' </summary>
        Public Function ConsultarResponsaveis(nomeResponsavel As String) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarResponsaveis"
                Dim request = New ConsultarResponsaveisRequest With {
                    .nome_responsavel = nomeResponsavel
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Sends only listaemp_obr, the same field ConsultarGridRecuperacao fills from its first
        ''' argument, so one list string can feed both calls.
        ''' </summary>
        Public Function EtapasGeraisAtivasEUtilizadas(listaEmpObr As String) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\EtapasGeraisAtivasEUtilizadas"
                Dim request = New EtapasGeraisAtivasEUtilizadasRequest With {
                    .listaemp_obr = listaEmpObr
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends all nine values as given and returns the Integer parsed from the body, for example
        ''' 42 from a body of "42". The client does not check that dataInicio comes before dataFim,
        ''' and ativoInativo and pendente go out as raw Byte values.
        ''' </summary>
        Public Function GravarInadimpEtapa(codigoRecup As Integer, codigoEtapaRecup As Integer, codigoEtapaGeral As Integer, dataInicio As DateTime, dataFim As DateTime, ativoInativo As Byte, usuarioResponsavel As String, pendente As Byte, descricao As String) As Integer
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\GravarInadimpEtapa"
                Dim request = New GravarInadimpEtapaRequest With {
                    .codigo_recup = codigoRecup,
                    .codigoetapa_recup = codigoEtapaRecup,
                    .codigoetapa_geral = codigoEtapaGeral,
                    .data_inicio = dataInicio,
                    .data_fim = dataFim,
                    .ativo_inativo = ativoInativo,
                    .usuario_responsavel = usuarioResponsavel,
                    .pendente = pendente,
                    .descricao = descricao
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Reads one case stage by the pair codigo_etapa and codigo_recup, the same pair
        ''' ExcluirInadimpEtapa sends for a delete.
        ''' </summary>
        Public Function ConsultarInadimpEtapa(codigoEtapa As Integer, codigoRecup As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarInadimpEtapa"
                Dim request = New ConsultarInadimpEtapaRequest With {
                    .codigo_etapa = codigoEtapa,
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Combines codigo_recup with an AtivoInativoEtapa filter;
        ''' ConsultarInadimpEtapasPorRecuperacao sends the same codigo_recup without any filter.
        ''' </summary>
        Public Function ConsultarGridInadimpEtapasPorRecuperacao(codigoRecup As Integer, ativoInativo As AtivoInativoEtapa) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarGridInadimpEtapasPorRecuperacao"
                Dim request = New ConsultarGridInadimpEtapasPorRecuperacaoRequest With {
                    .codigo_recup = codigoRecup,
                    .ativo_inativo = ativoInativo
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only codigo_recup, so unlike the grid variant the caller cannot narrow the result
        ''' by the active flag.
        ''' </summary>
        Public Function ConsultarInadimpEtapasPorRecuperacao(codigoRecup As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarInadimpEtapasPorRecuperacao"
                Dim request = New ConsultarInadimpEtapasPorRecuperacaoRequest With {
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Also sends only codigo_recup; the difference from ConsultarInadimpEtapasPorRecuperacao
        ''' lies solely in the Resource path it targets.
        ''' </summary>
        Public Function ConsultarInadimpEtapaAtivaPorRecuperacao(codigoRecup As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarInadimpEtapaAtivaPorRecuperacao"
                Dim request = New ConsultarInadimpEtapaAtivaPorRecuperacaoRequest With {
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Deletes a case stage by codigo_etapa and codigo_recup and returns the Boolean from the
        ''' body; as with the other Boolean calls, a False answer arrives with status 200 and does
        ''' not throw.
        ''' </summary>
        Public Function ExcluirInadimpEtapa(codigoEtapa As Integer, codigoRecup As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ExcluirInadimpEtapa"
                Dim request = New ExcluirInadimpEtapaRequest With {
                    .codigo_etapa = codigoEtapa,
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Concludes the active stage of the case. Like the other Subs, any non-OK status raises.
        ''' </summary>
        Public Sub ConcluirEtapaAtiva(codigoRecup As Integer)
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConcluirEtapaAtiva"
                ' The request names no stage, only codigo_recup, so the caller cannot choose which
                ' stage of the case is concluded.
                Dim request = New ConcluirEtapaAtivaRequest With {
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Saves a note on a case stage using three key values and returns nothing.
        ''' codigoObsEtapaRecup, codigoEtapaRecup and codigoRecup go into separate fields, and
        ''' observacao and dataCadastro are sent unchecked.
        ''' </summary>
        Public Sub GravarObservacaoEtapaRecup(codigoRecup As Integer, codigoEtapaRecup As Integer, codigoObsEtapaRecup As Integer, observacao As String, dataCadastro As DateTime)
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\GravarObservacaoEtapaRecup"
                Dim request = New GravarObservacaoEtapaRecupRequest With {
                    .codigo_recup = codigoRecup,
                    .codigoetapa_recup = codigoEtapaRecup,
                    .codigoobsetapa_recup = codigoObsEtapaRecup,
                    .observacao = observacao,
                    .data_cadastro = dataCadastro
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Deletes a case stage note by the three values copied into num_iep_ino, num_ine_ino and
        ''' num_ino, and returns the Boolean parsed from the body; False does not raise.
        ''' </summary>
        Public Function ExcluirObservacaoEtapaRecup(NumIep_ino As Integer, NumIne_ino As Integer, Num_ino As Integer) As Boolean
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ExcluirObservacaoEtapaRecup"
                Dim request = New ExcluirObservacaoEtapaRecupRequest With {
                    .num_iep_ino = NumIep_ino,
                    .num_ine_ino = NumIne_ino,
                    .num_ino = Num_ino
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Narrows the notes to one stage of one case using codigo_etapa and codigo_recup, the same
        ''' pair as ConsultarInadimpEtapa.
        ''' </summary>
        Public Function ConsultarObservacoesEtapaRecupPorEtapa(codigoEtapa As Integer, codigoRecup As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarObservacoesEtapaRecupPorEtapa"
                Dim request = New ConsultarObservacoesEtapaRecupPorEtapaRequest With {
                    .codigo_etapa = codigoEtapa,
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sends only codigo_recup, so it returns the notes for every stage of the case in one
        ''' DataSet instead of for a single stage.
        ''' </summary>
        Public Function ConsultarObservacoesEtapaRecup(codigoRecup As Integer) As DataSet
            Dim response As RestResponse = Nothing

            Try
                Resource = "InadimplenciaRecuperacao\ConsultarObservacoesEtapaRecup"
                Dim request = New ConsultarObservacoesEtapaRecupRequest With {
                    .codigo_recup = codigoRecup
                }
                AddJsonBody(request)
                response = req.Execute(Me)
                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class


End Namespace
