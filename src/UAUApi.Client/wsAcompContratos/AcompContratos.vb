' Wraps the AcompContratos endpoints of a web API as blocking methods that return DataSets,
' scalars or model objects. Every endpoint method sets the inherited Resource to one
' "AcompContratos\<action>" route. Except for WebServiceOK, it then copies its arguments into a
' request model from UAUApi.Models.AcompContratos and attaches that model as the JSON body. It
' then passes this same object to the inherited req.Execute. A 200 response is converted by
' JsonConvertCustom.DeserializeDataSet or Newtonsoft's JsonConvert, and any other status is turned
' into an exception by WebApiException.CriarException and thrown.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.AcompContratos
Imports System.Net

Namespace wsAcompContratos
    ''' <summary>
    ''' Client for the contract-tracking endpoints. Resource, AddJsonBody and req come from
    ''' UAUApiServRequest, and each method sets Resource and the body on this instance before
    ''' executing it.
    ''' </summary>
    Public Class AcompContratos
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server URI and token to the base class; this class keeps no fields of its own.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Imports tracking data for one contract, identified by company, work code and contract
        ''' number. blnTrazerAc travels as trazer_ac and UsrLogin as usr_login, and the server's
        ''' tables come back as a DataSet.
        ''' </summary>
        Public Function ImportarDadosAC(Codigo_Emp As Short, Cod_Obr As String, Cod_Cont As Integer, blnTrazerAc As Boolean, UsrLogin As String) As DataSet

            ' resp is only read after Execute has assigned it, so the Nothing default is never
            ' dereferenced on the success or status-error paths.
            Dim resp As RestResponse = Nothing

            Try

                ' The route has a backslash between controller and action, the same form used by
                ' every route in this class.
                Resource = "AcompContratos\ImportarDadosAC"

                ' The request model's field names are the snake_case keys the endpoint reads, for
                ' example Cod_Obr goes into cod_obr.
                Dim request As New ImportarDadosACRequest
                request.codigo_emp = Codigo_Emp
                request.cod_obr = Cod_Obr
                request.cod_cont = Cod_Cont
                request.trazer_ac = blnTrazerAc
                request.usr_login = UsrLogin

                ' The model is attached only after all of its fields are filled in, so the body
                ' carries the values set above.
                Me.AddJsonBody(request)

                ' Execute receives Me, the request configured above. Its result is cast to
                ' RestResponse, so any other returned type would raise InvalidCastException here
                ' instead of reaching the status check.
                resp = CType(req.Execute(Me), RestResponse)

                ' Only exactly 200 counts as success. Other 2xx codes such as 201 or 204 fall
                ' through to the exception below.
                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The response body is rebuilt into a DataSet by the project's
                    ' JsonConvertCustom helper rather than by JsonConvert directly.
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                ' Reached only for non-200 responses; CriarException builds the exception from the
                ' response, and it is thrown to the caller.
                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Asks the server for a tracked quantity of one contract item, keyed by company, contract
        ''' and item number, and returns it as a Double.
        ''' </summary>
        Public Function RetornarQtdeAcItem(Codigo_emp As Short,
                                           Cod_cont As Integer,
                                           Num_Item As Short) As Double

            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\RetornarQtdeAcItem"

                Dim request As New RetornarQtdeAcItemRequest
                request.codigo_emp = Codigo_emp
                request.cod_cont = Cod_cont
                request.num_item = Num_Item

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The body is a bare JSON number; for example content "12.5" yields 12.5.
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same lookup as RetornarQtdeAcItem, narrowed by two extra string keys, Cod_est and
        ''' Seq_est, which are sent as cod_est and seq_est.
        ''' </summary>
        Public Function RetornarQtdeAcEstrutura(Codigo_emp As Short,
                                                Cod_cont As Integer,
                                                Num_Item As Short,
                                                Cod_est As String,
                                                Seq_est As String) As Double

            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\RetornarQtdeAcEstrutura"

                Dim request As New RetornarQtdeAcEstruturaRequest
                request.codigo_emp = Codigo_emp
                request.cod_cont = Cod_cont
                request.num_item = Num_Item
                request.cod_est = Cod_est
                request.seq_est = Seq_est

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sends one tracking record of 17 values and returns the Short the server answers with.
        ''' Several arguments change name on the way: DtInicio_aec becomes inicio_aec, DtFim_aec
        ''' becomes fim_aec, DtCriacao_aec becomes criacao_aec, CodItem_aec becomes cod_item_aec and
        ''' CodMed_aec becomes cod_med_aec.
        ''' </summary>
        Public Function ExportarDadosPK(Empresa_aec As Short,
                                        Contrato_aec As Integer,
                                        Cod_aec As Short,
                                        Item_aec As Short,
                                        Serv_aec As String,
                                        CodItem_aec As String,
                                        Sequencia_aec As String,
                                        DtInicio_aec As Date,
                                        DtFim_aec As Date,
                                        Qtde_aec As Decimal,
                                        Porc_aec As Decimal,
                                        Status_aec As Byte,
                                        CodMed_aec As Integer,
                                        DtCriacao_aec As Date,
                                        Etapa_aec As String,
                                        Obs_aec As String,
                                        Usuario_aec As String) As Short

            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ExportarDadosPK"

                Dim request As New ExportarDadosPKRequest
                request.empresa_aec = Empresa_aec
                request.contrato_aec = Contrato_aec
                request.cod_aec = Cod_aec
                request.item_aec = Item_aec
                request.serv_aec = Serv_aec
                request.cod_item_aec = CodItem_aec
                request.sequencia_aec = Sequencia_aec
                request.inicio_aec = DtInicio_aec
                request.fim_aec = DtFim_aec
                request.qtde_aec = Qtde_aec
                request.porc_aec = Porc_aec
                request.status_aec = Status_aec
                request.cod_med_aec = CodMed_aec
                request.criacao_aec = DtCriacao_aec
                request.etapa_aec = Etapa_aec
                request.obs_aec = Obs_aec
                request.usuario_aec = Usuario_aec

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The answer must fit in a Short (-32768 to 32767); a larger JSON number
                    ' cannot be converted and the deserializer raises an exception.
                    Return JsonConvert.DeserializeObject(Of Short)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists contracts for one company and work code, returned as a DataSet.
        ''' </summary>
        Public Function BuscarContratos(Empresa_cont As Short,
                                        Obra_cont As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\BuscarContratos"

                Dim request As New BuscarContratosRequest
                request.empresa_cont = Empresa_cont
                request.obra_cont = Obra_cont

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' codigoObras is one String passed unchanged as codigo_obras. Any list format inside it is
        ''' the server's concern, and no splitting or validation happens here.
        ''' </summary>
        Public Function ConsultarContratosPorEmpresaObras(empresa As Short,
                                                          codigoObras As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarContratosPorEmpresaObras"

                Dim request As New ConsultarContratosPorEmpresaObrasRequest
                request.empresa = empresa
                request.codigo_obras = codigoObras

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Queries contract execution tracking by company, contract codes string, status text, date
        ''' range and an integer FVS status, and returns a DataSet.
        ''' </summary>
        Public Function ConsultarAcompanhamentoDeExecucaoDeContrato(empresa As Short,
                                                                    codContratos As String,
                                                                    status As String,
                                                                    dataInicio As Date,
                                                                    dataFim As Date,
                                                                    statusFvs As Integer) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarAcompanhamentoDeExecucaoDeContrato"

                Dim request As New ConsultarAcompanhamentoDeExecucaoDeContratoRequest
                request.empresa = empresa
                request.cod_contratos = codContratos
                ' The brackets are Visual Basic escaped-identifier syntax and do not change the
                ' member or argument name.
                request.[status] = [status]
                ' CStr turns the Date into text using the current culture's date format. The text
                ' the server receives therefore depends on the client machine's regional settings;
                ' for example, the same date can appear with day and month in different orders.
                request.data_inicio = CStr(dataInicio)
                request.data_fim = CStr(dataFim)
                request.status_fvs = statusFvs

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Like the previous query but without a status argument, used for entries ready for
        ''' measurement.
        ''' </summary>
        Public Function ConsultarAcompExecContratoProntoParaMedicao(empresa As Short,
                                                                    codContratos As String,
                                                                    dataInicio As Date,
                                                                    dataFim As Date,
                                                                    statusFvs As Integer) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarAcompExecContratoProntoParaMedicao"

                Dim request As New ConsultarAcompExecContratoProntoParaMedicaoRequest
                request.empresa = empresa
                request.cod_contratos = codContratos
                ' Unlike ConsultarAcompanhamentoDeExecucaoDeContrato, the Date values are assigned
                ' as they are, so their text form is decided by the JSON serializer rather than by
                ' CStr.
                request.data_inicio = dataInicio
                request.data_fim = dataFim
                request.status_fvs = statusFvs

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Fetches the details of one tracking entry, addressed by tracking code, company,
        ''' contract, item and sequence. qtdeCasaDec is a Byte (0 to 255) sent as qtdecasa_dec.
        ''' </summary>
        Public Function ConsultarDadosDoAcompanhamentoDeExecucaoDeContrato(codAcomp As Integer,
                                                                           empresa As Short,
                                                                           codContrato As Integer,
                                                                           item As Short,
                                                                           sequencia As String,
                                                                           qtdeCasaDec As Byte) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarDadosDoAcompanhamentoDeExecucaoDeContrato"

                Dim request As New ConsultarDadosDoAcompanhamentoDeExecucaoDeContratoRequest
                request.cod_acomp = codAcomp
                request.empresa = empresa
                request.cod_contrato = codContrato
                request.item = item
                request.sequencia = sequencia
                request.qtdecasa_dec = qtdeCasaDec

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Asks the server whether a contract may have items or tracking entries changed, and
        ''' returns a ValidadeContrato. The three Boolean flags select which checks to request, and
        ''' the dates are passed as strings exactly as given, without conversion.
        ''' </summary>
        Public Function ContratoValidoParaAlteracaoDeItensOuAcompanhamentos(tpAlteracao As TipoAlteracao,
                                                                            tpAcao As AcaoRegistro,
                                                                            validaAprovacao As Boolean,
                                                                            validaSituacao As Boolean,
                                                                            validaDatas As Boolean,
                                                                            dataInicio As String,
                                                                            dataTermino As String,
                                                                            empresa As Short,
                                                                            codContrato As Integer) As ValidadeContrato
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ContratoValidoParaAlteracaoDeItensOuAcompanhamentos"

                Dim request As New ContratoValidoParaAlteracaoDeItensOuAcompanhamentosRequest
                request.tp_alteracao = tpAlteracao
                request.tp_acao = tpAcao
                request.valida_aprovacao = validaAprovacao
                request.valida_situacao = validaSituacao
                request.valida_datas = validaDatas
                request.data_ini = dataInicio
                request.data_termino = dataTermino
                request.empresa = empresa
                request.cod_contrato = codContrato

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' ValidadeContrato is filled from the JSON object by Newtonsoft's default
                    ' property matching.
                    Return JsonConvert.DeserializeObject(Of ValidadeContrato)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the decimal-place configuration of a contract for the requested configuration
        ''' type. The resulting CasaDecimal is the type that GravarAcompanhamento and
        ''' GravarAcompanhamentoContrato take for their contract and general decimal settings.
        ''' </summary>
        Public Function ObterCasasDecimaisDoContrato(tpConfCasasDecimais As TipoConfigCasasDecimais,
                                                     empresa As Short,
                                                     codContrato As Integer) As CasaDecimal
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ObterCasasDecimaisDoContrato"

                Dim request As New ObterCasasDecimaisDoContratoRequest
                request.tpconfcasas_decimais = tpConfCasasDecimais
                request.empresa = empresa
                request.cod_contrato = codContrato

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of CasaDecimal)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Saves a tracking entry together with the contract and general CasaDecimal settings,
        ''' work, planning month, index, active company and user. It returns the server's
        ''' ValidadeAcompanhamento describing the outcome.
        ''' </summary>
        Public Function GravarAcompanhamento(acomp As Acompanhamento,
                                             casaDecContrato As CasaDecimal,
                                             casaDecGeral As CasaDecimal,
                                             obra As String,
                                             mesPl As Date,
                                             indice As Short,
                                             empresaAtiva As Short,
                                             usuarioLogado As String) As ValidadeAcompanhamento
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\GravarAcompanhamento"

                Dim request As New GravarAcompanhamentoRequest
                ' The whole Acompanhamento object is nested in the body, so its own serialized
                ' properties become part of the JSON sent.
                request.acomp = acomp
                request.casadec_contrato = casaDecContrato
                request.casadec_geral = casaDecGeral
                request.obra = obra
                request.mes_pl = mesPl
                request.indice = indice
                request.empresa_ativa = empresaAtiva
                request.usuario_logado = usuarioLogado

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ValidadeAcompanhamento)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Takes the same inputs as GravarAcompanhamento but under different body keys
        ''' (acomp_exec_contrato, casadec_cont). It returns only a message string instead of a
        ''' ValidadeAcompanhamento.
        ''' </summary>
        Public Function GravarAcompanhamentoContrato(infoAcompExecContrato As Acompanhamento,
                                                     casaDecCont As CasaDecimal,
                                                     casaDecGeral As CasaDecimal,
                                                     obra As String,
                                                     mesPl As Date,
                                                     indice As Short,
                                                     empresaAtiva As Short,
                                                     usuarioLogado As String) As String
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\GravarAcompanhamentoContrato"

                Dim request As New GravarAcompanhamentoContratoRequest
                request.acomp_exec_contrato = infoAcompExecContrato
                request.casadec_cont = casaDecCont
                request.casadec_geral = casaDecGeral
                request.obra = obra
                request.mes_pl = mesPl
                request.indice = indice
                request.empresa_ativa = empresaAtiva
                request.usuario_logado = usuarioLogado

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' On success the body is not deserialized into a model; CriarResultadoExecucao
                    ' builds a result from the status and response, and only its Mensagem text is
                    ' returned.
                    Return WebApiException.CriarResultadoExecucao(resp.StatusCode,
                                                                  resp).Mensagem
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the quantity already tracked for one item, selected by company, contract,
        ''' service, tracking code, sequence and item type. qtdeCasaDec is passed along with the
        ''' keys.
        ''' </summary>
        Public Function ObterQtdeAcompanhadaDoItem(empresa As Short,
                                                   numeroContrato As Integer,
                                                   servico As String,
                                                   codigoAcompanhamento As Integer,
                                                   sequencia As String,
                                                   tipoItemAcomp As TipoItemAcompanhamento,
                                                   qtdeCasaDec As Byte) As Double
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ObterQtdeAcompanhadaDoItem"

                Dim request As New ObterQtdeAcompanhadaDoItemRequest
                request.empresa = empresa
                request.numero_contrato = numeroContrato
                request.servico = servico
                request.codigo_acompanhamento = codigoAcompanhamento
                request.sequencia = sequencia
                request.tipoitem_acomp = tipoItemAcomp
                request.qtdecasa_dec = qtdeCasaDec

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns a contract item's quantity and chooses between two routes depending on whether a
        ''' structure sequence is given.
        ''' </summary>
        Public Function ObterQtdeDoItemDoContrato(empresa As Short,
                                                  numeroContrato As Integer,
                                                  servico As String,
                                                  sequencia As String,
                                                  codItem As String,
                                                  itemCont As Integer) As Double

            Dim resp As RestResponse = Nothing
            ' The request model is the same one RetornarQtdeAcompanhadaDoItem uses. Here
            ' codigo_acompanhamento and qtdecasa_dec are never set, so they keep the model's
            ' default values.
            Dim request As New RetornarQtdeAcompanhadaDoItemRequest

            Try
                request.empresa = empresa
                request.numero_contrato = numeroContrato
                request.servico = servico
                request.item_cont = itemCont

                ' Nothing, an empty string or "0" selects the item route and leaves sequencia and
                ' cod_item unset; "0".Equals(Nothing) is False, so a null sequence is handled by
                ' IsNullOrEmpty. For example, sequencia "0" targets ObterQtdeDoItemDoContrato,
                ' while "3" targets ObterQtdeDaEstruturaDoContrato and also sends sequencia "3"
                ' and codItem.
                If String.IsNullOrEmpty(sequencia) Or "0".Equals(sequencia) Then
                    Resource = "AcompContratos\ObterQtdeDoItemDoContrato"
                Else
                    Resource = "AcompContratos\ObterQtdeDaEstruturaDoContrato"
                    request.sequencia = sequencia
                    request.cod_item = codItem
                End If

                ' The body is attached only after the branch, so it already holds the optional
                ' structure keys when they apply.
                Me.AddJsonBody(request)
                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same request model as ObterQtdeDoItemDoContrato, but all eight fields are filled and a
        ''' single route is used whatever the sequence.
        ''' </summary>
        Public Function RetornarQtdeAcompanhadaDoItem(empresa As Short,
                                                      numeroContrato As Integer,
                                                      servico As String,
                                                      codigoAcompanhamento As Integer,
                                                      sequencia As String,
                                                      codItem As String,
                                                      itemCont As Integer,
                                                      qtdeCasaDec As Byte) As Double
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\RetornarQtdeAcompanhadaDoItem"

                Dim request As New RetornarQtdeAcompanhadaDoItemRequest
                request.empresa = empresa
                request.numero_contrato = numeroContrato
                request.servico = servico
                request.codigo_acompanhamento = codigoAcompanhamento
                request.sequencia = sequencia
                request.cod_item = codItem
                request.item_cont = itemCont
                request.qtdecasa_dec = qtdeCasaDec

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Double)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Returns the tracking data of one contract and tracking code prepared for printing, as a
        ''' DataSet.
        ''' </summary>
        Public Function ConsultarAcompanhamentosParaImpressao(empresa As Short,
                                                              codigoContrato As Integer,
                                                              codigoAcompanhamento As Integer) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarAcompanhamentosParaImpressao"

                Dim request As New ConsultarAcompanhamentosParaImpressaoRequest
                request.empresa = empresa
                request.codigo_contrato = codigoContrato
                request.codigo_acompanhamento = codigoAcompanhamento

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Deletes a tracking entry and returns the server's ValidadeAcompanhamento. Here the
        ''' company code is an Integer, while most methods in this class use Short.
        ''' </summary>
        Public Function ExcluirAcompanhamento(acomp As Acompanhamento,
                                              codigoObra As String,
                                              mesPl As Date,
                                              codigoAcompanhamentoServico As Integer,
                                              codigoEmpresa As Integer,
                                              usuarioLogado As String) As ValidadeAcompanhamento

            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ExcluirAcompanhamento"

                Dim request As New ExcluirAcompanhamentoRequest
                request.acomp = acomp
                request.codigo_obra = codigoObra
                request.mes_pl = mesPl
                request.codigoacompanhamento_servico = codigoAcompanhamentoServico
                request.codigo_empresa = codigoEmpresa
                request.usuario_logado = usuarioLogado

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of ValidadeAcompanhamento)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists the companies available to the given user.
        ''' </summary>
        Public Function BuscarEmpresas(strUsr As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\BuscarEmpresas"

                Dim request As New BuscarEmpresasRequest
                request.usr = strUsr

                Me.AddJsonBody(request)
                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists the works of one company for the given user; the company goes into r_emp.
        ''' </summary>
        Public Function BuscarObras(shrEmp As Short, strUsr As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\BuscarObras"

                Dim request As New BuscarObrasRequest
                request.r_emp = shrEmp
                request.usr = strUsr

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Like BuscarObras, plus a column list string in campos_retorno and a flag sent as
        ''' filtraobr_ger.
        ''' </summary>
        Public Function BuscarDadosEmObras(shrEmp As Short, strUsr As String, strCamposRetorno As String, blnFiltraObrGer As Boolean) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\BuscarDadosEmObras"

                Dim request As New BuscarDadosEmObrasRequest
                request.r_emp = shrEmp
                request.usr = strUsr
                request.campos_retorno = strCamposRetorno
                request.filtraobr_ger = blnFiltraObrGer

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns a single string for a company and work code, read from the JSON string body.
        ''' </summary>
        Public Function BuscarObraFiscal(shrEmp As Short, strObra As String) As String
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\BuscarObraFiscal"

                Dim request As New BuscarObraFiscalRequest
                request.r_emp = shrEmp
                request.obra = strObra

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Returns the period data of a work as a DataSet.
        ''' </summary>
        Public Function PeriodoObra(empresa As Short,
                                    obra As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try
                Resource = "AcompContratos\PeriodoObra"

                Dim request As New PeriodoObraRequest
                request.empresa = empresa
                request.obra = obra

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Same as PeriodoObra, with an EnumTipoBuscaMeses that selects how the months are
        ''' searched, sent as tipobusca_meses.
        ''' </summary>
        Public Function PeriodoObraPorTipo(empresa As Short,
                                           obra As String,
                                           tipoBuscaMeses As EnumTipoBuscaMeses) As DataSet

            Dim resp As RestResponse = Nothing

            Try
                Resource = "AcompContratos\PeriodoObraPorTipo"

                Dim request As New PeriodoObraPorTipoRequest
                request.empresa = empresa
                request.obra = obra
                request.tipobusca_meses = tipoBuscaMeses

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Looks up a work by its key, the work code and company, and returns the matching rows.
        ''' </summary>
        Public Function ConsultarObraPorChave(strObra As String, shEmpresa As Short) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarObraPorChave"

                Dim request As New ConsultarObraPorChaveRequest
                request.obra = strObra
                request.empresa = shEmpresa

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the parameter rows of one company and work. The company arrives as an Integer
        ''' and is assigned to the model's empresa field.
        ''' </summary>
        Public Function ConsultarObraParametroPorEmpresaObra(intEmpresa As Integer, strObra As String) As DataSet
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\ConsultarObraParametroPorEmpresaObra"

                Dim request As New ConsultarObraParametroPorEmpresaObraRequest
                request.empresa = intEmpresa
                request.obra = strObra

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Availability check: it sets only the route and adds no body, then returns the string the
        ''' service sends back on 200.
        ''' </summary>
        Public Function WebServiceOK() As String
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\WebServiceOK"

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Returns an Integer from the server for the given company and contract, deserialized from
        ''' a bare JSON number.
        ''' </summary>
        Public Function VerificarSeUltimaMedicaoContrato(empresa As Short,
                                                         contrato As Integer) As Integer
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\VerificarSeUltimaMedicaoContrato"

                Dim request As New VerificarSeUltimaMedicaoContratoRequest
                request.empresa = empresa
                request.contrato = contrato

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns the Integer the server reports as the highest open measurement of a contract.
        ''' </summary>
        Public Function RetornarMaiorMedicaoAbertaPorContrato(codEmpresa As Integer, codContrato As Integer) As Integer
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\RetornarMaiorMedicaoAbertaPorContrato"

                Dim request As New RetornarMaiorMedicaoAbertaPorContratoRequest
                request.cod_empresa = codEmpresa
                request.cod_contrato = codContrato

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Sends the tracking codes as a String array, which is serialized as a JSON array, and
        ''' returns the server's Boolean answer about uniqueness for that contract.
        ''' </summary>
        Public Function VerificarUnicidadeCSFPorAcompContrato(codEmpresa As Integer, codContrato As Integer, codAcomp As String()) As Boolean
            Dim resp As RestResponse = Nothing

            Try

                Resource = "AcompContratos\VerificarUnicidadeCSFPorAcompContrato"

                Dim request As New VerificarUnicidadeCSFPorAcompContratoRequest
                request.cod_empresa = codEmpresa
                request.cod_contrato = codContrato
                request.cod_acomp = codAcomp

                Me.AddJsonBody(request)

                resp = CType(req.Execute(Me), RestResponse)

                If resp.StatusCode = HttpStatusCode.OK Then
                    ' The body must be a JSON true or false to be read as a Boolean.
                    Return JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
                End If

                Throw WebApiException.CriarException(resp)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
