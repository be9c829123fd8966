Imports System.Net
Imports System.Text
Imports System.Web.Http
Imports System.Web.Http.Description
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.DTOs
Imports UAUADODB
Imports UAUApi.Models.Venda
Imports UAUApi.Models.Venda.Intermediacao

Namespace Venda

    Partial Public Class VendaController
        Inherits ApiController

#Region "VERSAO00_00_025"

        Private Function ExcluirBoletoSelecionado(seuNumero As Long, numeroBanco As Integer) As ResultadoExecucao

            Dim repBoleto As Repositorio.Boleto
            Dim tmgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr
            Dim gerVendas As New GerVenda
            Dim rec As New Recordset
            Dim gerenciadorBoleto As New GerBoleto
            Dim status As New Recordset
            Dim gerBoleto2 As New Vendas.Gerenciadores.GerBoleto
            Dim retornoExecucao As New ResultadoExecucao
            Dim repRecebAuto As Repositorio.RecebAuto

            Try

                repBoleto = New Repositorio.Boleto
                repRecebAuto = New Repositorio.RecebAuto
                repBoleto.LoadByPrimaryKey(numeroBanco, seuNumero)

                If repBoleto.RowCount > 0 Then

                    rec = gerenciadorBoleto.ConsultarParcelasBoleto(seuNumero, numeroBanco)

                    If Not rec.EOF Then

                        status = gerenciadorBoleto.ConsultarStatusBoleto(numeroBanco & "|" & seuNumero)
                        If Not status.EOF Then

                            status.Sort = "Status_rea ASC"
                            If status.Fields("Status_rea").Value = 0 Then

                                tmgr.BeginTransaction()
                                Do While Not rec.EOF
                                'se for boleto simples ou composto
                                If repBoleto.OrigemBoleto_bol = 0 Then

                                    gerVendas.AtualizarStatusRecebAuto(rec.Fields("Empresa_prc").Value, rec.Fields("Obra_Prc").Value, rec.Fields("NumVend_prc").Value, rec.Fields("NumParc_Prc").Value, rec.Fields("NumParcGer_Prc").Value, rec.Fields("Tipo_Prc").Value, numeroBanco, seuNumero, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ManualSistema, CustomToUpper(AutenticadorHandler.UsuarioAutenticado()), True)
                                    'EXCLUIR BOLETO DA RECEBAUTO quando é gerad por manutenção de boleto
                                    repRecebAuto.ExecuteSql(gerenciadorBoleto.ExcluirTaxaDoBoleto(0, "", 0, 0, 0, "", numeroBanco, seuNumero))

                                ElseIf repBoleto.OrigemBoleto_bol = 1 Then 'se o boleto for cadastrado através de importação de proposta

                                    gerVendas.AtualizarStatusPropostaRecebAuto(rec.Fields("NumVend_prc").Value, rec.Fields("NumParc_Prc").Value, rec.Fields("NumParcGer_Prc").Value, rec.Fields("Tipo_Prc").Value, numeroBanco, seuNumero, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.ManualSistema, CustomToUpper(AutenticadorHandler.UsuarioAutenticado()), True)

                                End If
                                rec.MoveNext()
                                Loop

                                tmgr.CommitTransaction()

                            Else
                                retornoExecucao.Sucesso = False
                                retornoExecucao.Mensagem = "O seguinte boleto não poderá ser excluído, pois seu status é diferente de ''0 - Normal''" & vbNewLine & "SeuNumero: " & seuNumero & " - Banco: " & numeroBanco
                                Return retornoExecucao
                            End If

                        Else
                            retornoExecucao.Sucesso = False
                            retornoExecucao.Mensagem = "Não foi possível consultar o status do seguinte boleto!" & vbNewLine & "SeuNumero: " & seuNumero & " - Banco: " & numeroBanco
                            Return retornoExecucao
                        End If
                    Else
                        retornoExecucao.Sucesso = False
                        retornoExecucao.Mensagem = "O seguinte boleto não possui parcelas vinculadas!" & vbNewLine & "SeuNumero: " & seuNumero & " - Banco: " & numeroBanco
                        Return retornoExecucao
                    End If
                    retornoExecucao.Sucesso = True
                    retornoExecucao.Mensagem = "O seguinte boleto foi excluído com sucesso!" & vbNewLine & "SeuNumero: " & seuNumero & " - Banco: " & numeroBanco
                Else
                    retornoExecucao.Sucesso = False
                    retornoExecucao.Mensagem = "O seguinte boleto não foi encontrato!" & vbNewLine & "SeuNumero: " & seuNumero & " - Banco: " & numeroBanco
                End If

                Return retornoExecucao

            Catch ex As Exception
                tmgr.RollbackTransaction()
                Throw ex
            End Try
        End Function

#End Region

#Region "Comentários de Ocorrência"

        ''' <summary>
        '''     Grava ocorrência em uma venda ou parcela, com uma observação anexada. 
        ''' </summary>
        ''' <param name="request">
        '''     Chave informa em qual tabela será feita a gravação: 
        '''     
        '''     - Venda: TabOcorVenda
        '''     - Parcela: TabOcorParc
        '''</param>
        ''' <remarks>
        '''     Não pode haver duas ocorrências com o mesmo código, na mesma data da entidade; senão, retorna erro. 
        ''' </remarks>
        ''' <returns>Uma lista de objetos, contendo mensagens de erro, nos casos em que a gravação falhe; ou sucesso, nos casos positivos.</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possível realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("GravarOcorrenciaAnexo")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso", GetType(ResultadoOperacao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Function GravarOcorrenciaAnexo(request As AnexarOcorrenciaRequest) As IHttpActionResult
            Try
                Dim resultado As New List(Of ResultadoOperacao)()
                Dim gerenciadorAnexo As New GerAnexo()
                Dim gerenciadorVenda As New GerVenda()
                Dim gerenciadorPermissoes As New GerPermissoes()
                Dim mensagemResultado As String = String.Empty
                Dim mensagem As String = String.Empty
                Dim camposObrigatorios As New List(Of String)
                Dim retornoExecucao As ResultadoExecucao
                Dim valoresValidacoes As New Dictionary(Of String, Boolean)


                If IsNothing(request) Then Return ResponseHandler.BadRequest("Os dados estão inconsistentes.", "")


                For Each occo In request.Ocorrencias

                    If CustomToUpper(occo.Chave) = "VENDA" Then
                        camposObrigatorios = New List(Of String) From {"numeroVenda", "obra"}
                    ElseIf CustomToUpper(occo.Chave) = "PARCELA" Then
                        camposObrigatorios = New List(Of String) From {"empresa", "obra", "numeroVenda", "numeroParcela", "numeroGeralParcela", "tipoParcela"}
                    Else
                        Return ResponseHandler.BadRequest("Valor inválido para a propriedade 'Chave'.", "")
                    End If

                    For Each obj In occo.Campos

                        For Each campo In camposObrigatorios
                            Dim valor = obj.[GetType]().GetProperty(campo)?.GetValue(obj)
                            If valor Is Nothing OrElse (TypeOf valor Is String AndAlso String.IsNullOrEmpty(valor)) Then
                                Return ResponseHandler.BadRequest($"A propriedade '{campo}' é obrigatória para a chave '{occo.Chave}'.", "")
                            End If
                        Next

                        mensagem = gerenciadorVenda.ValidaDadosOcorrencia(occo.Chave, obj.empresa, obj.obra, obj.numeroVenda, obj.codigoOcorrencia, obj.numeroGeralParcela, obj.numeroParcela, obj.tipoParcela, obj.observacao, obj.usuario)

                        If Not String.IsNullOrEmpty(mensagem) Then
                            Return BadRequest(mensagem)
                        End If

                    Next

                Next

                For Each occo In request.Ocorrencias

                    For Each obj In occo.Campos
                        retornoExecucao = gerenciadorVenda.GravarOcorrenciaAnexo(occo.Chave, obj.empresa, obj.obra, obj.numeroVenda, obj.codigoOcorrencia, obj.numeroGeralParcela, obj.numeroParcela, obj.tipoParcela, obj.observacao, obj.usuario)

                        mensagemResultado = gerenciadorVenda.MontarMensagemResultado(occo.Chave, obj.empresa, obj.obra, obj.numeroVenda, obj.numeroParcela, obj.numeroGeralParcela, obj.tipoParcela, retornoExecucao.Sucesso)

                        If Not valoresValidacoes.ContainsKey(mensagemResultado) Then
                            valoresValidacoes(mensagemResultado) = True
                            If retornoExecucao.Sucesso = True Then
                                resultado.Add(New ResultadoOperacao With {
                                    .Mensagem = mensagemResultado
                                })
                            Else
                                resultado.Add(New ResultadoOperacao With {
                                    .Mensagem = mensagemResultado
                                })
                            End If
                        End If

                    Next

                Next

                Return Ok(New With {.Resultados = resultado})

            Catch ex As Exception

                Return ResponseHandler.ServerError(ex, "")

            End Try

        End Function

#End Region

#Region "Pesquisa de Unidades Vendidas"

        ''' <summary>
        ''' Consulta as unidades vendidas a partir de um CPF/CNPJ 
        ''' </summary>
        ''' <param name="dados">
        ''' Classe que contém os dados de entrada da consulta.<br />
        ''' <b>CpfCnpj: (String) Obrigatório</b>
        ''' </param>
        ''' <returns>Unidades vendidas pertencentes a pessoa filtrada a partir do seu respectivo CPF/CNPJ</returns>
        ''' <remarks>
        ''' Exemplo de retorno da Consulta de Unidades Vendidas por CPF/CNPJ:<br/>
        ''' <pre><font color=blue>
        ''' [<br />
        '''    {<br />
        '''       "Empresa": 1,<br />
        '''       "Obra": "01",<br />
        '''       "Codigo": "7",<br />
        '''       "Descricao": "SALA 7",<br />
        '''       "DescricaoTipoUnd": "SALA"<br />
        '''    },<br />
        '''    {<br />
        '''       "Empresa": 1,<br />
        '''       "Obra": "01",<br />
        '''       "Codigo": "8",<br />
        '''       "Descricao": "SALA 8",<br />
        '''       "DescricaoTipoUnd": "SALA"<br />
        '''    }<br />
        ''' ]<br />
        ''' </font></pre>
        ''' </remarks>
        <Route("ConsultarUnidadesCompradasPorCPFCNPJ")>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of VendaIntegracao.UnidadeVendida)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        Function ConsultarUnidadesCompradasPorCPFCNPJ(dados As ConsultarUnidadesCompradasPorCPFRequest) As IHttpActionResult
            Dim gerVendas As New Talledex.UAU.Comp.GerVenda
            Dim gerenciadorPessoas As New Talledex.UAU.Comp.GerPessoas
            Dim repCliente As Repositorio.Pessoas
            Dim rec As New Recordset
            Try
                repCliente = gerenciadorPessoas.ConsultarPessoasPorCpfCnpj(dados.CpfCnpj, EnumStatus.Sim)

                If repCliente.RowCount > 0 Then
                    rec = gerVendas.ConsultarUnidadesCompradasPorCliente(repCliente.Cod_pes)
                Else
                    Return ResponseHandler.BadRequest("Não existe pessoa cadastrada com este CPF/CNPJ: " + dados.CpfCnpj + ".", "")
                End If

                If Not rec.EOF Then
                    Return Ok(Of List(Of VendaIntegracao.UnidadeVendida))(TraduzDataTableUnidadeVendida(MetodosGerais.RetornaDataTable(rec)))
                Else
                    Return ResponseHandler.BadRequest("Não foram encontradas unidades vendidas para este CPF/CNPJ: " + dados.CpfCnpj + ".", "")
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region

#Region " VENDA POR INTERMEDIAÇÃO "

        ''' <summary>
        ''' Gerar venda por intermediação 
        ''' </summary>
        ''' <param name="request">
        ''' Classe que contém os dados de entrada para informar qual devera ser gerada, a venda intermediação ou ela e a venda principal.<br />
        ''' <b>GerarVendaPrincipal: (Boolean) Obrigatório</b><br />
        ''' <b>VendaIntermediacao: (Models.Venda.VendaIntermediacao) Obrigatório</b><br />
        ''' <b>VendaPrincipal: (Models.Venda.VendaIntermediacao) Opcional</b><br />
        ''' </param>
        ''' <returns>Mensagem informando as vendas geradas, com o número de cada venda, a empresa e a obra (venda intermediação e, se for gerada, a venda principal)</returns>
        '''<remarks>
        ''' Exemplo de envio para gerar Venda sem gerar VendaPrincipal:<br/>
        ''' Neste formato de envio, apenas as chaves 'GerarVendaPrincipal' e 'VendaIntermediacao' estão com valor preenchido.<br/>
        ''' <pre><font color=blue>
        ''' {
        '''    <font color=Blue>"GerarVendaPrincipal"</font>: <font color=Maroon>false</font>,
        '''    <font color=Blue>"VendaIntermediacao"</font>: {
        '''        <font color=Blue>"Empresa"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Obra"</font>: "<font color=Maroon>01</font>",<br />
        '''        <font color=Blue>"TipoVenda"</font>: "<font color=Maroon>V</font>",<br />
        '''        <font color=Blue>"CondicaoPagamento"</font>: "<font color=Maroon>A</font>",<br />
        '''        <font color=Blue>"DataVenda"</font>: "<font color=Maroon>19/04/2020</font>",<br />
        '''        <font color=Blue>"Usuario"</font>: "<font color=Maroon>Analista</font>",<br />
        '''        <font color=Blue>"Moeda"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"CodigoCorretor"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Assistente"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ParametroComissao"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ValorImovel"</font>: <font color=Maroon>10500</font>,<br />
        '''        <font color=Blue>"MesBase"</font>: "<font color=Maroon>01/2020</font>",<br />
        '''        <font color=Blue>"Proprietario"</font>: [<br />
        '''            {,<br />
        '''                <font color=Blue>"CodigoPessoa"</font>: <font color=Maroon>2</font>,<br />
        '''                <font color=Blue>"Porcentagem"</font>: <font color=Maroon>100.00</font>,<br />
        '''                <font color=Blue>"Principal"</font>: <font color=Maroon>true</font><br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=blue>"Unidades"</font>: [ <br />
        '''            {<br />
        '''                <font color=Blue>"Codigo"</font>: "<font color=Maroon>7</font>"<br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=Blue>"FluxoParcela"</font>: [<br />
        '''             {<br />
        '''                <font color=Blue>"TipoParcela"</font>: "<font color=Maroon>S</font>"<br />
        '''             }<br />
        '''        ],<br />
        '''        <font color=blue>"Vinculos"</font>: []<br />
        '''    }<br />
        '''}
        ''' </font></pre> <br />
        ''' Exemplo de envio para gerar Venda e VendaPrincipal:<br/>
        ''' Neste formato de envio, as chaves 'GerarVendaPrincipal', 'VendaIntermediacao' e 'VendaPrincipal' estão com valor preenchido.<br/>
        ''' <pre><font color=blue>
        ''' {
        '''    <font color=Blue>"GerarVendaPrincipal"</font>: <font color=Maroon>true</font>,
        '''    <font color=Blue>"VendaIntermediacao"</font>: {
        '''        <font color=Blue>"Empresa"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Obra"</font>: "<font color=Maroon>01</font>",<br />
        '''        <font color=Blue>"TipoVenda"</font>: "<font color=Maroon>V</font>",<br />
        '''        <font color=Blue>"CondicaoPagamento"</font>: "<font color=Maroon>A</font>",<br />
        '''        <font color=Blue>"DataVenda"</font>: "<font color=Maroon>19/04/2020</font>",<br />
        '''        <font color=Blue>"Usuario"</font>: "<font color=Maroon>Analista</font>",<br />
        '''        <font color=Blue>"Moeda"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"CodigoCorretor"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Assistente"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ParametroComissao"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ValorImovel"</font>: <font color=Maroon>10500</font>,<br />
        '''        <font color=Blue>"MesBase"</font>: "<font color=Maroon>01/2020</font>",<br />
        '''        <font color=Blue>"Proprietario"</font>: [<br />
        '''            {,<br />
        '''                <font color=Blue>"CodigoPessoa"</font>: <font color=Maroon>2</font>,<br />
        '''                <font color=Blue>"Porcentagem"</font>: <font color=Maroon>100.00</font>,<br />
        '''                <font color=Blue>"Principal"</font>: <font color=Maroon>true</font><br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=blue>"Unidades"</font>: [ <br />
        '''            {<br />
        '''                <font color=Blue>"Codigo"</font>: "<font color=Maroon>7</font>"<br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=Blue>"FluxoParcela"</font>: [<br />
        '''             {<br />
        '''                <font color=Blue>"TipoParcela"</font>: "<font color=Maroon>S</font>"<br />
        '''             }<br />
        '''        ],<br />
        '''        <font color=blue>"Vinculos"</font>: []<br />
        '''    },<br />
        '''    <font color=blue>"VendaPrincipal": {</font><br />
        '''        <font color=Blue>"Empresa"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Obra"</font>: "<font color=Maroon>01</font>",<br />
        '''        <font color=Blue>"TipoVenda"</font>: "<font color=Maroon>V</font>",<br />
        '''        <font color=Blue>"CondicaoPagamento"</font>: "<font color=Maroon>A</font>",<br />
        '''        <font color=Blue>"DataVenda"</font>: "<font color=Maroon>19/04/2020</font>",<br />
        '''        <font color=Blue>"Usuario"</font>: "<font color=Maroon>Analista</font>",<br />
        '''        <font color=Blue>"Moeda"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"CodigoCorretor"</font>: <font color=Maroon>1</font>,<br />
        '''        <font color=Blue>"Assistente"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ParametroComissao"</font>: "<font color=Maroon>CORR</font>",<br />
        '''        <font color=Blue>"ValorImovel"</font>: <font color=Maroon>10500</font>,<br />
        '''        <font color=Blue>"MesBase"</font>: "<font color=Maroon>01/2020</font>",<br />
        '''        <font color=Blue>"Proprietario"</font>: [<br />
        '''            {,<br />
        '''                <font color=Blue>"CodigoPessoa"</font>: <font color=Maroon>2</font>,<br />
        '''                <font color=Blue>"Porcentagem"</font>: <font color=Maroon>100.00</font>,<br />
        '''                <font color=Blue>"Principal"</font>: <font color=Maroon>true</font><br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=blue>"Unidades"</font>: [<br />
        '''            {<br />
        '''                <font color=Blue>"Codigo"</font>: "<font color=Maroon>8</font>"<br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=Blue>"FluxoParcela"</font>: [<br />
        '''            {<br />
        '''                <font color=Blue>"TipoParcela"</font>: "<font color=Maroon>S</font>"<br />
        '''            }<br />
        '''        ],<br />
        '''        <font color=Blue>"TipoVendaIntermediacao"</font>: "<font color=Maroon>I</font>",<br />
        '''        <font color=blue>"Vinculos"</font> <br />
        '''    }<br />
        '''}
        '''         
        ''' Retorno (Sucesso) de venda intermediação e principal geradas ao mesmo tempo. <br />
        ''' Vendas geradas: Venda de intermediação 17, na empresa 1 e obra 01. Venda principal 18, na empresa 1 e obra 01.
        '''         
        ''' Exemplo de retorno de Erro (Code:400 Bad Request) gerando venda: <br />
        ''' {<br />
        ''' "Message": "A(s) venda(s) não poderá(ão) ser gerada(s). Motivo(s): ..."<br />
        ''' }
        ''' </font></pre>
        ''' </remarks>
        <Route("GerarVendaIntermediacao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <ApiExplorerSettings(IgnoreApi:=True)>
        Function GerarVendaIntermediacao(request As IntermediacaoVendaRequest) As IHttpActionResult
            Dim usuario = AutenticadorHandler.UsuarioAutenticado()
            Dim gerenciadorPermissoes As New GerPermissoes
            Dim validade As New ValidadePermissao
            Dim repObras As New GerObras
            Dim gerenciadorVenda As New Vendas.Gerenciadores.GerVenda
            Dim retornoExecucao As New ResultadoExecucao
            Dim listaVenda As New DTOListaAssistenteVenda
            Dim gerVendaComentario As New GerVenda

            Try
                retornoExecucao = repObras.VerificarUsuarioAcessoNaObra(usuario, request.VendaIntermediacao.Empresa, request.VendaIntermediacao.Obra)

                If Not retornoExecucao.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(retornoExecucao.Mensagem, "")
                End If

                validade = gerenciadorPermissoes.UsuarioPossuiPermissao(usuario, request.VendaIntermediacao.Empresa, request.VendaIntermediacao.Obra, "FIASSIVEND", EnumPermissaoUAU.ePode)
                If Not validade.TemPermissao Then Return ResponseHandler.NaoAutorizado(validade.MensValidacao, "")


                'se gerar venda principal 
                If request.GerarVendaPrincipal Then

                    If request.VendaPrincipal Is Nothing Then
                        retornoExecucao.Mensagem = "Se irá gerar a venda principal, os dados da venda principal devem ser informados."
                        Return ResponseHandler.BadRequest("request.VendaPrincipal", _
                                                          retornoExecucao.Mensagem, _
                                                          "Ocorreu um erro ao processar sua requisição.")
                    End If

                    retornoExecucao = repObras.VerificarUsuarioAcessoNaObra(usuario, request.VendaPrincipal.Empresa, request.VendaPrincipal.Obra)

                    If Not retornoExecucao.Sucesso Then
                        Return ResponseHandler.NaoAutorizado(retornoExecucao.Mensagem, "")
                    End If

                    validade = gerenciadorPermissoes.UsuarioPossuiPermissao(usuario, request.VendaPrincipal.Empresa, request.VendaPrincipal.Obra, "FIASSIVEND", EnumPermissaoUAU.ePode)
                    If Not validade.TemPermissao Then Return ResponseHandler.NaoAutorizado(validade.MensValidacao, "")
                End If

                'traduz dados da requisição em uma estrutura para enviar as vendas para geração ( VENDA INTERMEDIAÇÃO E VENDA PRINCIPAL (SE EXISTIR, se for gerar a venda principal))
                retornoExecucao = TraduzirRequestIntermediacaoEmVenda(request, usuario, listaVenda)
                If Not retornoExecucao.Sucesso Then Return ResponseHandler.BadRequest("TraduzirRequestIntermediacaoEmVenda", retornoExecucao.Mensagem, "Ocorreu um erro ao processar a requisição!")

                'Validar dados antes de gera a venda 
                retornoExecucao = ValidarDadosGeracaoVendaIntermediacao(listaVenda, request.GerarVendaPrincipal)
                If Not retornoExecucao.Sucesso Then Return ResponseHandler.BadRequest("ValidarDadosGeracaoVendaIntermediacao", retornoExecucao.Mensagem, "Ocorreu um erro ao processar a requisição!")

                If gerenciadorVenda.SalvarVendaAssistenteDeVendas(listaVenda, usuario, GerVenda.EnumMensagemStatusUnidade.Instantaneo) Then

                    Dim sb As New StringBuilder()

                    If listaVenda.NumeroVendaIntermediacao > 0 Then
                        gerVendaComentario.GravaPorcentagemItemVenda(
                            0,
                            listaVenda.Vendas.Item(0).Empresa,
                            listaVenda.Vendas.Item(0).Obra,
                            listaVenda.NumeroVendaIntermediacao,
                            "",
                            False,
                            "")
                    End If

                    If listaVenda.NumeroVenda > 0 Then
                        gerVendaComentario.GravaPorcentagemItemVenda(
                            0,
                            listaVenda.Vendas.Item(1).Empresa,
                            listaVenda.Vendas.Item(1).Obra,
                            listaVenda.NumeroVenda,
                            "",
                            False,
                            "")
                    End If

                    If listaVenda.NumeroVenda > 0 AndAlso listaVenda.NumeroVendaIntermediacao > 0 Then

                        gerVendaComentario.MontarComentarioSplitagemVenda(
                            listaVenda.Vendas.Item(1).Empresa,
                            listaVenda.Vendas.Item(1).Obra,
                            listaVenda.NumeroVenda,
                            listaVenda.Vendas.Item(0).Empresa,
                            listaVenda.Vendas.Item(0).Obra,
                            listaVenda.NumeroVendaIntermediacao,
                            usuario)

                        gerVendaComentario.CriaVinculoVendaIntermediacao(
                            listaVenda.Vendas.Item(1).Empresa,
                            listaVenda.Vendas.Item(1).Obra,
                            listaVenda.NumeroVenda,
                            listaVenda.Vendas.Item(0).Empresa,
                            listaVenda.Vendas.Item(0).Obra,
                            listaVenda.NumeroVendaIntermediacao,
                            usuario)


                        With sb
                            .Append("Vendas geradas: ")
                            .Append($"Venda de intermediação {listaVenda.NumeroVendaIntermediacao}, na empresa {listaVenda.Vendas.Item(0).Empresa} e obra {listaVenda.Vendas.Item(0).Obra}. ")
                            .Append($"Venda principal {listaVenda.NumeroVenda}, na empresa {listaVenda.Vendas.Item(1).Empresa} e obra {listaVenda.Vendas.Item(1).Obra}.")
                        End With

                    Else
                        sb.Append($"Venda gerada: Venda de intermediação {listaVenda.NumeroVendaIntermediacao}, na empresa {listaVenda.Vendas.Item(0).Empresa} e obra {listaVenda.Vendas.Item(0).Obra}.")
                    End If

                    gerenciadorVenda.MontarComentarioFinalSplitagemVenda(listaVenda)

                    Return Ok(Of String)(sb.ToString)
                End If

                Return BadRequest($"A(s) venda(s) não poderá(ão) ser gerada(s). Motivo(s): {String.Join(vbNewLine, gerenciadorVenda.Inconsistencias)}")

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

#End Region

    End Class

End Namespace
