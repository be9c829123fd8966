Option Compare Text

Imports UAUApi.Models.Planejamento

Namespace wsPlanejamento

    ''' <summary>
    ''' Every method here follows one pattern: set Resource, attach a request model with
    ''' AddJsonBody, then call req.Execute(Me), passing this instance as the request. Resource and
    ''' the body are state of this instance, and every call rewrites them.
    ''' </summary>
    Public Class wsPlanejamento : Inherits UAUApiServRequest

        ''' <summary>
        ''' URIApiServer and token go to the base class unchanged. No method in this class reads
        ''' them directly.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Public Function ConsultarPlanProdPorEmpresaObraProduto(shEmpresa As Short, strObra As String, intProduto As Integer) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarPlanProdPorEmpresaObraProduto"
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarPlanProdPorEmpresaObraProdutoRequest
                requisicao.empresa = shEmpresa
                requisicao.obra = strObra
                requisicao.produto = intProduto
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                ' Only status 200 counts as success. Any other code, including other 2xx codes
                ' such as 204, becomes an exception through WebApiException.CriarException. Every
                ' method that returns data follows this rule.
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                ' Throw with no operand rethrows the caught exception with its original stack
                ' trace. Callers therefore see the CriarException result or a deserialization
                ' error unchanged. Every method ends this way.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same lookup as ConsultarPlanProdPorEmpresaObraProduto, narrowed further by contrato and
        ''' item.
        ''' </summary>
        Public Function ConsultarPlanProdPorChave(shEmpresa As Short, strObra As String, intProduto As Integer, intContrato As Integer, strItem As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarPlanProdPorChave"
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarPlanProdPorChaveRequest
                requisicao.empresa = shEmpresa
                requisicao.obra = strObra
                requisicao.produto = intProduto
                requisicao.contrato = intContrato
                requisicao.item = strItem
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Two-argument overload. It posts to RecusaSolicitacaoPlanejamentoGeral and returns the
        ''' reply as a string. The four-argument overload of the same name posts to
        ''' RecusarSolicitacaoPlanejamentoGeral (with an r) and returns a ResultadoExecucao, so the
        ''' argument list decides which endpoint is called.
        ''' </summary>
        Public Function RecusaSolicitacaoPlanejamentoGeral(numSolicitacao As Integer, usuario As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\RecusaSolicitacaoPlanejamentoGeral"
                Dim requisicao As New UAUApi.Models.Planejamento.SolicitacaoPlanejamento
                requisicao.NumSolicitacao = numSolicitacao
                requisicao.Usuario = usuario
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body must be a JSON string literal. A reply of "OK" in quotes yields OK,
                    ' while unquoted text makes Newtonsoft.Json throw. The same holds wherever
                    ' DeserializeObject(Of String) is used below.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarTotalPlanejamentoPorChave(empresa As Integer, obra As String) As Double
            Try
                Dim resp As RestSharp.RestResponse = Nothing

                Me.Resource = "Planejamento\ConsultarTotalPlanejamentoPorChave"
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarTotalPlanejamentoPorChaveRequest
                requisicao.empresa = empresa
                requisicao.obra = obra
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' The reply must be a bare JSON number. For example, 1250.75 comes back as the
                    ' Double 1250.75.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Double)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarServicosInsumosPlanejamentoWeb(Empresa As Integer, Obra As String) As DataSet
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarServicosInsumosPlanejamentoWeb"

                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarServicosInsumosPlanejamentoWebRequest
                requisicao.empresa = Empresa
                requisicao.obra = Obra
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The whole list goes in one request, and the reply is read as a single DataTable, not a
        ''' DataSet.
        ''' </summary>
        Public Function CarregarValoresInsServPlanejadosWeb(itensPlanejamento As List(Of PlanejamentoModelo)) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\CarregarValoresInsServPlanejadosWeb"
                Dim requisicao As New List(Of PlanejamentoModelo)
                ' The body is the caller's own list object, not a copy.
                requisicao = itensPlanejamento
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarPlanejamentoPorServico(itensPlanejamento As List(Of PlanejamentoModelo)) As DataTable
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarPlanejamentoPorServico"
                Dim requisicao As New List(Of PlanejamentoModelo)
                ' As in CarregarValoresInsServPlanejadosWeb, the caller's list itself becomes the
                ' body.
                requisicao = itensPlanejamento
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataTable(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' No return type is declared, so the result is typed Object even though a DataSet is
        ''' returned. Callers must cast it back.
        ''' </summary>
        Public Function ConsultarDadosDaObraPorObra(codigoEmpresa As Integer, codigoObra As String)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarDadosDaObraPorObra"
                Dim requisicao As New ConsultarDadosDaObraPorObraRequest()
                requisicao.empresa = codigoEmpresa
                requisicao.obra = codigoObra
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Models.JsonConvertCustom.DeserializeDataSet(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ValidarPermissaoAlteracaoPl(usuario As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ValidarPermissaoAlteracaoPl"
                Dim requisicao As ValidarAlteracaoPLRequest = New ValidarAlteracaoPLRequest()
                requisicao.usuario = usuario
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ValidarAlteracaoPLGrid(Planejamento As PlanejamentoModelo) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ValidarAlteracaoPLGrid"
                Dim requisicao As PlanejamentoModelo = New PlanejamentoModelo()
                ' A single PlanejamentoModelo is sent, and the caller's own object becomes the
                ' body.
                requisicao = Planejamento
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The list, usuario and justificativaAprovacaoPl travel in one request, so every listed
        ''' item is submitted under the same user and the same justification.
        ''' </summary>
        Public Function EfetivarAlteracoesPlanejamento(listaPlanejamento As List(Of PlanejamentoModelo), usuario As String, justificativaAprovacaoPl As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\EfetivarAlteracoesPlanejamento"
                Dim requisicao As EfetivarAlteracaoPlanejamentoRequest = New EfetivarAlteracaoPlanejamentoRequest()
                requisicao.usuario = usuario
                requisicao.listaPlanejamnto = listaPlanejamento
                requisicao.justificativaAprovacaoPl = justificativaAprovacaoPl
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarAprovacaoPlPendentePorUsuario(usuario As String, departamento As String, cargo As String) As List(Of SolicitacaoAprovacaoPlanejamento)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarAprovacaoPlPendentePorUsuario"

                Dim requisicao As New ConsultarAprovacaoPlPendentePorUsuarioRequest
                requisicao.usuario = usuario
                requisicao.departamento = departamento
                requisicao.cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' A reply of null deserializes to Nothing rather than an empty list, so check
                    ' the result before iterating.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of SolicitacaoAprovacaoPlanejamento))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Uses the same request model and fields as ConsultarAprovacaoPlPendentePorUsuario, but
        ''' only the count comes back, read as a JSON integer.
        ''' </summary>
        Public Function ConsultarQuantidadeAprovacaoPlPendentePorUsuario(usuario As String, departamento As String, cargo As String) As Integer
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarQuantidadeAprovacaoPlPendentePorUsuario"

                Dim requisicao As New ConsultarAprovacaoPlPendentePorUsuarioRequest
                requisicao.usuario = usuario
                requisicao.departamento = departamento
                requisicao.cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of Integer)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        Public Function AprovarSolicitacaoPlanejamento(usuario As String, numSolicitacao As Integer, departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamento"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.Usuario = usuario
                requisicao.NumSolicitacao = numSolicitacao
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                ' The status code is not checked here. Whatever it is, the response goes to
                ' CriarResultadoExecucao, and this method has no non-200 branch that throws. The
                ' other approve and reject methods returning ResultadoExecucao behave the same
                ' way.
                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Batch form. NumSolicitacoes carries the request numbers and NumSolicitacao is left
        ''' unset, the reverse of AprovarSolicitacaoPlanejamento.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoEmLote(usuario As String, numSolicitacoes As List(Of Integer), departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoEmLote"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.Usuario = usuario
                requisicao.NumSolicitacoes = numSolicitacoes
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Batch over services within a single request. One NumSolicitacao plus the service keys go
        ''' through SolicitacaoPlanejamentoServico rather than SolicitacaoPlanejamento.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoServicosEmLote(usuario As String, numSolicitacao As Integer, ChavesServico As List(Of Models.Planejamento.ChaveServicoPlRequest), departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoServicosEmLote"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamentoServico
                requisicao.Usuario = usuario
                requisicao.NumSolicitacao = numSolicitacao
                requisicao.ChavesServico = ChavesServico
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Request numbers and item ids go as two separate lists in the same body. This code
        ''' neither pairs them nor checks their lengths against each other.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoInsumosEmLote(usuario As String, numSolicitacoes As List(Of Integer), idItensSolicitacao As List(Of Integer), departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoInsumosEmLote"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.Usuario = usuario
                requisicao.NumSolicitacoes = numSolicitacoes
                requisicao.IdsItensSolicitacao = idItensSolicitacao
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Four-argument overload. It posts to RecusarSolicitacaoPlanejamentoGeral, while the
        ''' two-argument overload posts to RecusaSolicitacaoPlanejamentoGeral and returns a string.
        ''' </summary>
        Public Function RecusaSolicitacaoPlanejamentoGeral(usuario As String, numSolicitacao As Integer, departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\RecusarSolicitacaoPlanejamentoGeral"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.Usuario = usuario
                requisicao.NumSolicitacao = numSolicitacao
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Posts to ConsultarSolicitacaoServicoPL with a SolicitacaoPlanejamento holding only
        ''' NumSolicitacao. The Insumo lookup below sends ConsultarSolicitacaoPLRequest instead.
        ''' </summary>
        Public Function ConsultarSolicitacaoServicoPlanejamento(numSolicitacao As Integer) As List(Of ServicoSolicitadoAprovacaoPlanejamento)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarSolicitacaoServicoPL"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.NumSolicitacao = numSolicitacao
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' As with the other list lookups, a reply of null yields Nothing, not an empty
                    ' list.
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of ServicoSolicitadoAprovacaoPlanejamento))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarSolicitacaoInsumoPlanejamento(numSolicitacao As Integer) As List(Of InsumoSolicitadoAprovacaoPlanejamento)
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarSolicitacaoInsumoPL"

                Dim requisicao As New Models.Planejamento.ConsultarSolicitacaoPLRequest
                requisicao.numSolicitacao = numSolicitacao
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of InsumoSolicitadoAprovacaoPlanejamento))(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Batch reject. Only NumSolicitacoes is filled, as in
        ''' AprovarSolicitacaoPlanejamentoEmLote.
        ''' </summary>
        Public Function RecusaSolicitacaoPlanejamentoGeralEmLote(usuario As String, numSolicitacoes As List(Of Integer), departamento As String, cargo As String) As Models.ResultadoExecucao
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\RecusarSolicitacaoPlanejamentoGeralEmLote"

                Dim requisicao As New Models.Planejamento.SolicitacaoPlanejamento
                requisicao.Usuario = usuario
                requisicao.NumSolicitacoes = numSolicitacoes
                requisicao.Departamento = departamento
                requisicao.Cargo = cargo
                AddJsonBody(requisicao)
                resp = req.Execute(Me)

                Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' tipoDeCusto is a single Char sent alongside the key fields empresa, obra, item, servico,
        ''' produto and contrato.
        ''' </summary>
        Public Function InserirServicoPlanejamento(empresa As Short, obra As String, item As String, servico As String, produto As Integer, contrato As Integer, tipoDeCusto As Char) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\InserirServicoPlanejamento"
                Dim requisicao As New UAUApi.Models.Planejamento.InserirServicoPlanejamento
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Item = item
                requisicao.Servico = servico
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.TipoDeCusto = tipoDeCusto
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function InserirServicoPlanejamentoIntegrado(empresa As Short, obra As String, item As String, servico As String, produto As Integer, contrato As Integer, tipoDeCusto As Char, codigoExterno As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                ' Posts to the same resource as InserirServicoPlanejamento. Only the body type
                ' differs, adding CodigoExterno.
                Resource = "Planejamento\InserirServicoPlanejamento"
                Dim requisicao As New UAUApi.Models.Planejamento.InserirServicoPlanejamentoIntegrado
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Item = item
                requisicao.Servico = servico
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.TipoDeCusto = tipoDeCusto
                requisicao.CodigoExterno = codigoExterno
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarServicoPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarServicoPlanejamento"
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarServicoPlanejamento
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.Item = item
                requisicao.Servico = servico
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarItemPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarItemPlanejamento"
                ' Reuses the ConsultarServicoPlanejamento model and leaves Servico unset, so the
                ' body carries only the item key.
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarServicoPlanejamento
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.Item = item
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarServicoPlanejamentoIntegrado(codigoExterno As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                ' The lookup uses codigoExterno alone, without the empresa, obra, produto,
                ' contrato or item key.
                Resource = "Planejamento\ConsultarServicoPlanejamentoIntegrado"
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarServicoPlanejamentoIntegrado
                requisicao.CodigoExterno = codigoExterno
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The optional arguments act as markers for "not given": -1 for qtde and blank text for
        ''' the dates. Unset fields are left at whatever the model defaults to.
        ''' </summary>
        Public Function AtualizarServicoPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, Optional qtde As Double = -1, Optional dataInicio As String = "", Optional dataTermino As String = "") As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AtualizarServicoPlanejamento"
                Dim requisicao As New UAUApi.Models.Planejamento.AtualizarServicoPlanejamento
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.Item = item
                requisicao.Servico = servico
                ' Because -1 marks an omitted quantity, a real quantity of -1 cannot be sent
                ' through this method.
                If qtde <> -1 Then requisicao.Qtde = qtde
                ' Blank or unparseable dates leave the field unset instead of failing. IsDate and
                ' DateTime.Parse both read the text under the current culture, so a day-first
                ' string is read differently on a month-first machine. Trim is called first, so
                ' these arguments must not be Nothing.
                If dataInicio.Trim <> "" AndAlso IsDate(dataInicio) Then requisicao.DataInicio = DateTime.Parse(dataInicio)
                If dataTermino.Trim <> "" AndAlso IsDate(dataTermino) Then requisicao.DataTermino = DateTime.Parse(dataTermino)
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function AtualizarServicoPlanejamentoIntegrado(codigoExterno As String, Optional qtde As Double = -1, Optional dataInicio As String = "", Optional dataTermino As String = "") As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AtualizarServicoPlanejamentoIntegrado"
                Dim requisicao As New UAUApi.Models.Planejamento.AtualizarServicoPlanejamentoIntegrado
                requisicao.CodigoExterno = codigoExterno
                ' Unlike AtualizarServicoPlanejamento, qtde is always copied, so an omitted
                ' quantity is set to -1 on the request.
                requisicao.Qtde = qtde
                ' Only IsDate guards these lines, and IsDate returns False for empty text and for
                ' Nothing, so both leave the field unset. Parsing follows the current culture, as
                ' in AtualizarServicoPlanejamento.
                If IsDate(dataInicio) Then requisicao.DataInicio = DateTime.Parse(dataInicio)
                If IsDate(dataTermino) Then requisicao.DataTermino = DateTime.Parse(dataTermino)
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function AtualizarItemPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, descricaoItem As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AtualizarItemPlanejamento"
                Dim requisicao As New UAUApi.Models.Planejamento.AtualizarItemPlanejamento
                requisicao.Empresa = empresa
                requisicao.Obra = obra
                requisicao.Produto = produto
                requisicao.Contrato = contrato
                requisicao.Item = item
                requisicao.DescricaoItem = descricaoItem
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function InserirServicoPlanejamentoMes(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, qtde As Double, usuario As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\InserirServicoPlanejamentoMes"
                ' Insert reuses the AtualizarServicoPlanejamentoMes model, so insert and update
                ' send the same body shape and differ only by resource. mes is passed through as
                ' the caller's text, with no formatting applied.
                Dim requisicao As New UAUApi.Models.Planejamento.AtualizarServicoPlanejamentoMes With {
                    .Empresa = empresa,
                    .Obra = obra,
                    .Item = item,
                    .Servico = servico,
                    .Produto = produto,
                    .Contrato = contrato,
                    .Mes = mes,
                    .Qtde = qtde,
                    .Usuario = usuario
                }
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function AtualizarServicoPlanejamentoMes(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As String, qtde As Double, usuario As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\AtualizarServicoPlanejamentoMes"
                ' mes is passed through unchanged here too. Only ConsultarServicoPlanejamentoMes
                ' builds it from a Date.
                Dim requisicao As New UAUApi.Models.Planejamento.AtualizarServicoPlanejamentoMes With {
                    .Empresa = empresa,
                    .Obra = obra,
                    .Produto = produto,
                    .Contrato = contrato,
                    .Item = item,
                    .Servico = servico,
                    .Mes = mes,
                    .Qtde = qtde,
                    .Usuario = usuario
                }
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarServicoPlanejamentoMes(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, mes As Date) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarServicoPlanejamentoMes"
                ' In a custom format, "/" stands for the current culture's date separator. Day 5
                ' of month 3 gives "05/03/" plus the four-digit year only where that separator is
                ' "/"; other cultures put their own separator in its place.
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarServicoPlanejamentoMes With {
                    .Empresa = empresa,
                    .Obra = obra,
                    .Produto = produto,
                    .Contrato = contrato,
                    .Item = item,
                    .Servico = servico,
                    .Mes = mes.ToString("dd/MM/yyyy")
                }
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ConsultarEstruturaPlanejamento(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, sequencia As String) As String
            Dim resp As RestSharp.RestResponse = Nothing

            Try
                Resource = "Planejamento\ConsultarEstruturaPlanejamento"
                ' sequencia is sent as the caller's string, with no parsing or checks.
                Dim requisicao As New UAUApi.Models.Planejamento.ConsultarEstruturaPlanejamento With {
                    .Empresa = empresa,
                    .Obra = obra,
                    .Produto = produto,
                    .Contrato = contrato,
                    .Item = item,
                    .Servico = servico,
                    .Sequencia = sequencia
                }
                AddJsonBody(requisicao)

                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(resp.Content)
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function RetornarAprovacaoPlPendentePorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RetornarAprovacaoPlPendentePorUsuario"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' The body is returned untouched as JSON text, and nothing here parses it. The
                    ' caller builds the request model and deserializes the reply. The Retornar and
                    ' Mobile methods below work the same way.
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        Public Function ContarSolicitacoesPendentesPorUsuario(request As ConsultarAprovacaoPlPendentePorUsuarioRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\ContarSolicitacoesPendentesPorUsuario"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    ' The count comes back as raw text, unlike
                    ' ConsultarQuantidadeAprovacaoPlPendentePorUsuario, which parses it to
                    ' Integer.
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Raw-text counterpart of ConsultarSolicitacaoServicoPlanejamento, but it takes
        ''' ConsultarSolicitacaoPLRequest rather than SolicitacaoPlanejamento.
        ''' </summary>
        Public Function RetornarSolicitacaoServicoPlanejamento(request As ConsultarSolicitacaoPLRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RetornarSolicitacaoServicoPlanejamento"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function RetornarDetalhesPlanejamento(request As ConsultarSolicitacaoPLRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RetornarDetalhesPlanejamento"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Raw-text counterpart of ConsultarSolicitacaoInsumoPlanejamento, with the same request
        ''' model.
        ''' </summary>
        Public Function RetornarSolicitacaoInsumoPlanejamento(request As ConsultarSolicitacaoPLRequest) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RetornarSolicitacaoInsumoPlanejamento"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function AprovarSolicitacaoPlanejamentoMobile(request As Models.Planejamento.SolicitacaoPlanejamento) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                ' The Mobile methods take a ready-built request and return the raw body. Unlike
                ' the approve and reject methods that return ResultadoExecucao, they throw on any
                ' status other than 200.
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller must fill NumSolicitacoes, as AprovarSolicitacaoPlanejamentoEmLote does.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoEmLoteMobile(request As Models.Planejamento.SolicitacaoPlanejamento) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoEmLoteMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Takes SolicitacaoPlanejamentoServico, the same model
        ''' AprovarSolicitacaoPlanejamentoServicosEmLote builds from its arguments.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoServicosEmLoteMobile(request As Models.Planejamento.SolicitacaoPlanejamentoServico) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoServicosEmLoteMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The caller fills NumSolicitacoes and IdsItensSolicitacao, as
        ''' AprovarSolicitacaoPlanejamentoInsumosEmLote does.
        ''' </summary>
        Public Function AprovarSolicitacaoPlanejamentoInsumosEmLoteMobile(request As Models.Planejamento.SolicitacaoPlanejamento) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\AprovarSolicitacaoPlanejamentoInsumosEmLoteMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reject counterpart of AprovarSolicitacaoPlanejamentoMobile, with the same status rule
        ''' and raw-text result.
        ''' </summary>
        Public Function RecusarSolicitacaoPlanejamentoMobile(request As Models.Planejamento.SolicitacaoPlanejamento) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RecusarSolicitacaoPlanejamentoMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Batch reject for mobile. NumSolicitacoes carries the request numbers, as in
        ''' RecusaSolicitacaoPlanejamentoGeralEmLote.
        ''' </summary>
        Public Function RecusarSolicitacaoPlanejamentoEmLoteMobile(request As Models.Planejamento.SolicitacaoPlanejamento) As String
            Dim resp As RestSharp.RestResponse = Nothing
            Try
                Resource = "Planejamento\RecusarSolicitacaoPlanejamentoEmLoteMobile"
                AddJsonBody(request)
                resp = req.Execute(Me)
                If resp.StatusCode = Net.HttpStatusCode.OK Then
                    Return resp.Content
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
