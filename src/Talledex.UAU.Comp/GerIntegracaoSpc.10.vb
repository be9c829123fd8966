' Fetches SPC Brasil lookup lists (inclusion natures and exclusion reasons) as id/description
' pairs for pop-ups, and sends a debtor installment to SPC Brasil for inclusion. Each list
' function has two forms: one takes a configuration id and tries each configured operator in turn,
' and the other takes the URL, operator and password directly. Both forms turn their inputs into
' connection parameters through BuscarConfiguracaoIntegracaoSpcBrasil before calling
' WebServiceSpcBrasil. The inclusion routine runs its validation and configuration checks first.
' Only then does it open the thread's transaction, reserve a control number, insert the local
' record with a JSON trace of the payload, call the web service, and commit or roll back according
' to the service result.
Imports Talledex.UAU.Comp.Integracao.Inadimplencia
Imports Talledex.UAU.Comp.WebServiceSerasa
Imports Talledex.UAU.Comp.WebServiceSpcBrasil
Imports Talledex.UAU.ConfigInadimplencia
Imports Talledex.UAU.ConfigInadimplencia.DTOs
Imports Talledex.UAU.ConfigInadimplencia.Enumeradores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Criptografia
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.TeldeLin
Imports Newtonsoft.Json

Partial Public Class GerIntegracaoSPC

#Region "Rotina de exclusão de parcelas no SPC Brasil"

#Region "Métodos para preencher DTO que será consumido no 'CONSTRUTOR' da pasta dtos/WebService"

#End Region

#Region "Métodos de consumo de WebService"

#End Region


#End Region


#Region "Natureza/Motivo"

    ''' <summary>
    ''' Returns an empty array when the configuration or its operator list is missing. Otherwise
    ''' operators are tried in configuration order and the first one whose service call yields at
    ''' least one item supplies the result. Reaching the end of the loop means no operator produced
    ''' items, so the array returned there is empty.
    ''' </summary>
    Public Function ListarNaturezaInclusao(idConfiguracao As Integer) As InadimplenciaPopUp()
        Dim resultLst = New List(Of InadimplenciaPopUp)()
        'Obtem a configuração SPC
        Dim resultadoConfiguracaoSpc As New ParametrosIntegracaoSpcBrasil

        Dim dtoSpcBrasil As New DTOSpcBrasil()
        Dim ConfiguracaoInadimplencia As New DTOInadimplencia
        ' A single cryptography service instance is created up front and reused for every
        ' operator's password in the loop below.
        Dim CriptografiaUau = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()
        Try


            '1.Obtém configuração *(Fornecedor)
            ConfiguracaoInadimplencia = ObterConfiguracao(idConfiguracao)
            If ConfiguracaoInadimplencia Is Nothing Then
                Return resultLst.ToArray()
            End If
            'Verifica se existe Operadores configurados
            If ConfiguracaoInadimplencia.Operadores Is Nothing OrElse ConfiguracaoInadimplencia.Operadores.Count = 0 Then Return resultLst.ToArray()
            ' The endpoint comes from the configuration and is the same for all operators. The DTO
            ' is reused across iterations, so Operador and Senha are overwritten on each pass.
            dtoSpcBrasil.URL = ConfiguracaoInadimplencia.Endereco
            For Each idOpeardaor In ConfiguracaoInadimplencia.Operadores
                Dim operador As New DTOInadimplenciaOperador()
                'Obtém dados de 'USUÁRIO'*(Operador)
                operador = ObterOperador(idOpeardaor)
                ' Operators that cannot be loaded, or that load with Id 0, are skipped rather than
                ' ending the search.
                If operador Is Nothing OrElse operador.Id = 0 Then
                    Continue For
                End If
                'Preenche dados de 'USUÁRIO'*(Operador)
                dtoSpcBrasil.Operador = operador.Operador
                ' The operator's password is passed through the AES routine before going into the
                ' DTO. A missing or empty password is sent as an empty string instead.
                If Not String.IsNullOrEmpty(operador.Senha) Then
                    dtoSpcBrasil.Senha = CriptografiaUau.AlgorithmAes.Encriptografar(operador.Senha)
                Else
                    dtoSpcBrasil.Senha = String.Empty
                End If

                'Obtem a configuração SPC
                resultadoConfiguracaoSpc = BuscarConfiguracaoIntegracaoSpcBrasil(dtoSpcBrasil)
                ' A Nothing result means no usable connection parameters for this operator, so the
                ' next operator is tried.
                If IsNothing(resultadoConfiguracaoSpc) Then
                    Continue For
                End If

                Try
                    If String.IsNullOrEmpty(resultadoConfiguracaoSpc.url) Or
                             String.IsNullOrEmpty(resultadoConfiguracaoSpc.operador) Or
                             String.IsNullOrEmpty(resultadoConfiguracaoSpc.senha) Then
                    End If

                    'Chama o WebService de listar natureza
                    Dim resultado = WebServiceSpcBrasil(resultadoConfiguracaoSpc).listarNaturezaInclusao()
                    ' Each service item maps id to Id and nome, upper-cased, to Descricao. For
                    ' example, items (3, "cheque") and (1, "contrato") become (1, "CHEQUE")...
                    ' sorted by Id below into [(1, "CONTRATO"), (3, "CHEQUE")]. A failure here or
                    ' in the call above is caught by the inner Try, and the loop moves to the next
                    ' operator.
                    resultLst = resultado.AsEnumerable().Select(Function(item) New InadimplenciaPopUp() With {
                                    .Id = item.id,
                                    .Descricao = item.nome.ToUpper()
                                                                   }).ToList()
                    resultLst = resultLst.OrderBy(Function(x) x.Id).ToList()
                    ' Stops at the first operator with a non-empty list, so later operators are
                    ' never queried.
                    If resultLst.Count > 0 Then Return resultLst.ToArray()
                    '(III)Obtém lista de Natureza
                Catch

                End Try
            Next

            Return resultLst.ToArray()
        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Single attempt with caller-supplied connection data. Unlike the by-id overload, senha is not
    ''' passed through the AES routine; it reaches BuscarConfiguracaoIntegracaoSpcBrasil exactly as
    ''' received.
    ''' </summary>
    Public Function ListarNaturezaInclusao(url As String, operador As String, senha As String) As InadimplenciaPopUp()
        Dim resultLst = New List(Of InadimplenciaPopUp)()
        'Obtem a configuração SPC
        Dim resultadoConfiguracaoSpc As New ParametrosIntegracaoSpcBrasil

        Dim dtoSpcBrasil As New DTOSpcBrasil()
        Try

            'Preenche dados de 'Endereco'*
            dtoSpcBrasil.URL = url
            'Preenche dados de 'USUÁRIO'*(Operador)
            dtoSpcBrasil.Operador = operador
            dtoSpcBrasil.Senha = senha
            'Obtem a configuração SPC
            resultadoConfiguracaoSpc = BuscarConfiguracaoIntegracaoSpcBrasil(dtoSpcBrasil)
            ' When no connection parameters come back, the empty list created above is returned.
            If Not IsNothing(resultadoConfiguracaoSpc) Then

                Try
                    If String.IsNullOrEmpty(resultadoConfiguracaoSpc.url) Or
                              String.IsNullOrEmpty(resultadoConfiguracaoSpc.operador) Or
                              String.IsNullOrEmpty(resultadoConfiguracaoSpc.senha) Then
                    End If

                    'Chama o WebService de listar natureza
                    Dim resultado = WebServiceSpcBrasil(resultadoConfiguracaoSpc).listarNaturezaInclusao()
                    ' Same mapping as the by-id overload: id to Id, upper-cased nome to Descricao.
                    ' An exception during the call or the mapping leaves resultLst empty.
                    resultLst = resultado.AsEnumerable().Select(Function(item) New InadimplenciaPopUp() With {
                                    .Id = item.id,
                                    .Descricao = item.nome.ToUpper()
                                                }).ToList()
                    resultLst = resultLst.OrderBy(Function(x) x.Id).ToList()
                    '(III)Obtém lista de Natureza
                Catch

                End Try
            End If

            ' Either the sorted service list or an empty array; this overload does not distinguish
            ' "no items" from a failed call.
            Return resultLst.ToArray()
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same operator-by-operator search as ListarNaturezaInclusao(idConfiguracao), but it calls
    ''' listarMotivoExclusao and takes Descricao from descricaomotivo. Reaching the final return
    ''' likewise yields an empty array.
    ''' </summary>
    Public Function ListarMotivoExclusao(idConfiguracao As Integer) As InadimplenciaPopUp()
        Dim resultLst = New List(Of InadimplenciaPopUp)()
        'Obtem a configuração SPC
        Dim resultadoConfiguracaoSpc As New ParametrosIntegracaoSpcBrasil

        Dim dtoSpcBrasil As New DTOSpcBrasil()
        Dim ConfiguracaoInadimplencia As New DTOInadimplencia
        Dim CriptografiaUau = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()
        Try


            '1.Obtém configuração *(Fornecedor)
            ConfiguracaoInadimplencia = ObterConfiguracao(idConfiguracao)
            If ConfiguracaoInadimplencia Is Nothing Then
                Return resultLst.ToArray()
            End If
            'Verifica se existe Operadores configurados
            If ConfiguracaoInadimplencia.Operadores Is Nothing OrElse ConfiguracaoInadimplencia.Operadores.Count = 0 Then Return resultLst.ToArray()
            dtoSpcBrasil.URL = ConfiguracaoInadimplencia.Endereco
            For Each idOpeardaor In ConfiguracaoInadimplencia.Operadores
                Dim operador As New DTOInadimplenciaOperador()
                'Obtém dados de 'USUÁRIO'*(Operador)
                operador = ObterOperador(idOpeardaor)
                If operador Is Nothing OrElse operador.Id = 0 Then
                    Continue For
                End If
                'Preenche dados de 'USUÁRIO'*(Operador)
                dtoSpcBrasil.Operador = operador.Operador
                If Not String.IsNullOrEmpty(operador.Senha) Then
                    ' Same password handling as the nature lookup: AES-processed when present,
                    ' empty string otherwise.
                    dtoSpcBrasil.Senha = CriptografiaUau.AlgorithmAes.Encriptografar(operador.Senha)
                Else
                    dtoSpcBrasil.Senha = String.Empty
                End If

                'Obtem a configuração SPC
                resultadoConfiguracaoSpc = BuscarConfiguracaoIntegracaoSpcBrasil(dtoSpcBrasil)
                If IsNothing(resultadoConfiguracaoSpc) Then
                    Continue For
                End If

                Try
                    If String.IsNullOrEmpty(resultadoConfiguracaoSpc.url) Or
                             String.IsNullOrEmpty(resultadoConfiguracaoSpc.operador) Or
                             String.IsNullOrEmpty(resultadoConfiguracaoSpc.senha) Then
                    End If

                    'Chama o WebService de listar motivo de exclusão
                    Dim resultado = WebServiceSpcBrasil(resultadoConfiguracaoSpc).listarMotivoExclusao()
                    ' Maps each reason to its id and upper-cased descricaomotivo, then sorts by
                    ' Id. For example, ids 5 and 2 come out as 2 then 5.
                    resultLst = resultado.AsEnumerable().Select(Function(item) New InadimplenciaPopUp() With {
                                    .Id = item.id,
                                    .Descricao = item.descricaomotivo.ToUpper()
                                                                   }).ToList()
                    resultLst = resultLst.OrderBy(Function(x) x.Id).ToList()
                    ' The first operator returning reasons wins; the rest are not contacted.
                    If resultLst.Count > 0 Then Return resultLst.ToArray()
                Catch

                End Try
            Next

            Return resultLst.ToArray()
        Catch ex As Exception
            Throw ex
        End Try


    End Function
    ''' <summary>
    ''' Explicit-credentials counterpart of the reason lookup. It makes one attempt, passes senha
    ''' through unchanged, and returns an empty array if no parameters come back or the call fails.
    ''' </summary>
    Public Function ListarMotivoExclusao(url As String, operador As String, senha As String) As InadimplenciaPopUp()
        Dim resultLst = New List(Of InadimplenciaPopUp)()
        'Obtem a configuração SPC
        Dim resultadoConfiguracaoSpc As New ParametrosIntegracaoSpcBrasil

        Dim dtoSpcBrasil As New DTOSpcBrasil()
        Try

            'Preenche dados de 'Endereco'*
            dtoSpcBrasil.URL = url
            'Preenche dados de 'USUÁRIO'*(Operador)
            dtoSpcBrasil.Operador = operador
            dtoSpcBrasil.Senha = senha
            'Obtem a configuração SPC
            resultadoConfiguracaoSpc = BuscarConfiguracaoIntegracaoSpcBrasil(dtoSpcBrasil)
            If Not IsNothing(resultadoConfiguracaoSpc) Then

                Try
                    If String.IsNullOrEmpty(resultadoConfiguracaoSpc.url) Or
                              String.IsNullOrEmpty(resultadoConfiguracaoSpc.operador) Or
                              String.IsNullOrEmpty(resultadoConfiguracaoSpc.senha) Then
                    End If

                    'Chama o WebService de listar motivo de exclusão
                    Dim resultado = WebServiceSpcBrasil(resultadoConfiguracaoSpc).listarMotivoExclusao()
                    ' Same id and descricaomotivo mapping as the by-id overload, followed by
                    ' ordering by Id.
                    resultLst = resultado.AsEnumerable().Select(Function(item) New InadimplenciaPopUp() With {
                                    .Id = item.id,
                                    .Descricao = item.descricaomotivo.ToUpper()
                                                }).ToList()
                    resultLst = resultLst.OrderBy(Function(x) x.Id).ToList()
                Catch

                End Try
            End If

            Return resultLst.ToArray()
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Rotina de inclusão de parcelas no SPC Brasil"

    ''' <summary>
    ''' The order is validation, control record, configuration and company checks, connection data,
    ''' then the transactional section. Every early exit returns a failed ResultadoExecucao whose
    ''' message starts with the installment identification built below.
    ''' </summary>
    Public Function ExecutarIntegracaoInserirSpcBrasil(oParcela As DTOParcelaTitular, usuario As String, idConfiguracao As Integer, idOperador As Integer, idNatureza As Integer, idOcorrencia As Integer, tipoOcorrencia As Byte, codigoCategoria As String) As ResultadoExecucao
        Dim insumo As New InsumoSPCWS()
        Dim resultado As New ResultadoExecucao()
        Dim spcInfo As New SPCSerasaInfo()
        Dim spc As New SPCSerasa()
        Dim controle As New ControleSPCSerasa()
        Dim numControl As New GerNumControl()
        Dim eventos As New GerEventos()
        Dim transacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim mensagem As String = String.Empty
        Dim dtoSpcBrasil As New DTOSpcBrasil()
        Dim configuracaoInadimplencia As New DTOInadimplencia
        Dim rastreio As New RastreioEnvioParcelaDTO()
        Try
            ' This initial success flag is replaced immediately by ValidarEnvioSpcBrasil's result.
            ' The identification in mensagem is kept as the prefix for every later message.
            resultado.Sucesso = True
            mensagem = MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SpcBrasil, oParcela, "")
            resultado = ValidarEnvioSpcBrasil(oParcela, usuario, EnumAcaWsSpcBrasil.inserir)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' The control record is read before the transaction starts. It is consulted only after
            ' commit, to decide whether the control entry should be removed.
            controle = GarantirRegistroControle(oParcela, TipoIntegradora.SpcBrasil, 1, usuario)
            ' The local record starts with the current user and today's date, both cleanup fields
            ' null, and status 0.
            spcInfo = MontarInfoSpc(oParcela, 2)
            spcInfo.UsrCad_spc = usuario
            spcInfo.DataCad_spc = Date.Today
            spcInfo.SetColumnNull(spcInfo.ColumnNames().UsrBaixa_spc)
            spcInfo.SetColumnNull(spcInfo.ColumnNames().DataBaixa_spc)
            spcInfo.Status_spc = 0

            'Obtém configuração *(Fornecedor)
            configuracaoInadimplencia = ObterConfiguracao(idConfiguracao)
            ' A configuration with Id 0 is treated the same as a missing one.
            If configuracaoInadimplencia Is Nothing OrElse configuracaoInadimplencia.Id = 0 Then
                resultado.LimparMensagem()
                mensagem = String.Format("{0} Configuração não encontrada!.", mensagem)
                resultado.LimparMensagem()
                resultado.AddMensagem(mensagem)
                resultado.Sucesso = False
                Return resultado
            End If

            ' The installment's company must appear in the configuration's Empresas list. An empty
            ' or missing list fails this check as well.
            If configuracaoInadimplencia.Empresas Is Nothing OrElse configuracaoInadimplencia.Empresas.Count = 0 OrElse
               Not configuracaoInadimplencia.Empresas.Any(Function(emp) emp.Id = oParcela.Empresa) Then
                resultado.LimparMensagem()
                mensagem = String.Format("{0} A empresa da parcela não possui configuração de integração vinculada!.", mensagem)
                resultado.LimparMensagem()
                resultado.AddMensagem(mensagem)
                resultado.Sucesso = False
                Return resultado
            End If

            ' Connection data is built for the chosen operator; Nothing signals a configuration
            ' mismatch.
            dtoSpcBrasil = PreencherDadosConexaoSpcBrasil(configuracaoInadimplencia, idOperador)
            If dtoSpcBrasil Is Nothing Then
                mensagem = String.Format("{0} Divergência na configuração de integração.", mensagem)
                resultado.LimparMensagem()
                resultado.AddMensagem(mensagem)
                resultado.Sucesso = False
                Return resultado
            End If

            ' The transaction opens only after all checks pass, so the earlier returns leave
            ' nothing to undo.
            transacao.BeginTransaction()
            ' The number comes from the "SPCSERASA" sequence. It is copied to the installment
            ' before the payload is built, so MontarDadosInserirTitularSpcBrasil sees it.
            spcInfo.Num_spc = CInt(numControl.GeraNumControl("SPCSERASA", 0))
            oParcela.NumSPC = spcInfo.Num_spc
            insumo = MontarDadosInserirTitularSpcBrasil(oParcela, idNatureza)
            ' The trace stores the rule used, the endpoint, and the serialized payload. It is
            ' itself serialized into the record before insertion.
            rastreio.Inclusao = New DadosRastreioDTO(oParcela.RegraUtilizada, dtoSpcBrasil.URL, JsonConvert.SerializeObject(insumo))
            spcInfo.RastreioEnvio_spc = JsonConvert.SerializeObject(rastreio)
            ' The local insert happens before the web call and inside the transaction, so a
            ' service failure rolls it back.
            spc.Insert(spcInfo)

            ' A block occurrence is recorded only for a positive id, also inside the transaction.
            If idOcorrencia > 0 Then
                InsereOcorrenciaDeBloqueio(idOcorrencia, tipoOcorrencia, codigoCategoria, usuario, oParcela)
            End If

            'Chama o WebService de inclusão
            resultado = InserirSpcBrasilWebService(dtoSpcBrasil, insumo, usuario)
            If Not resultado.Sucesso Then
                ' A service failure undoes the local insert and any occurrence, and returns
                ' "prefix detail." as the message.
                transacao.RollbackTransaction()
                mensagem = String.Format("{0} {1}.", mensagem, resultado.Mensagem)
                resultado.LimparMensagem()
                resultado.AddMensagem(mensagem)
                Return resultado
            End If
            ' The local record and occurrence are committed only after the service reports
            ' success.
            transacao.CommitTransaction()

            ' Runs after commit directly on the connection, so this control cleanup is not part of
            ' the rolled-back unit. It executes only when the control record read earlier has a
            ' current row.
            If Not controle.DefaultView.EOF Then
                UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, 2, RetornarCodigoAcaoSPC("I")))
            End If

            mensagem = String.Format("{0} {1}.", mensagem, resultado.Mensagem)
            resultado.LimparMensagem()
            resultado.AddMensagem(mensagem)
            Return resultado
        Catch ex As Exception
            ' On any exception the transaction is rolled back. An event is logged whose key joins
            ' company, work, sale, installment numbers, type and person with hyphens, and whose
            ' text holds the DTO, the payload and the exception message.
            transacao.RollbackTransaction()
            eventos.InserirEventos(eventos.MontarInfoEventos(String.Format("SPC {0}-{1}-{2}-{3}-{4}-{5}-{6}", oParcela.Empresa, oParcela.Obra, oParcela.NumVen, oParcela.numParc, oParcela.NumParcGer, oParcela.TipoPar, oParcela.CodPes),
                                                             "Integração SPC", "Inclusão", usuario, "Rotina de envio SPC Brasil",
                                                             String.Format("Erro no fluxo de envio. Objeto:{0}" & vbCrLf & "{1}. Exceção: {2}.", dtoSpcBrasil.ToString(), insumo.ToString(), ex.Message)))
            ' Plain Throw rethrows the original exception with its stack trace intact, after the
            ' event has been written.
            Throw
        End Try
    End Function

#End Region

End Class
