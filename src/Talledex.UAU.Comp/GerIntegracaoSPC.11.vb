' Removes an installment's registration from SPC Brasil and provides the helpers for both
' inclusion and exclusion. The flow validates the installment and the user's permission, then
' loads the integration configuration and builds the web service payload. It stores tracking JSON
' on the SPCSerasa row before calling the exclusion web service. On success it writes the baixa
' data inside a transaction and then deletes the control entry. Both web service helpers build
' their credentials from a DTOInadimplencia plus an operator record, or from a ready DTOSpcBrasil,
' with the operator password passed through the AES object's Encriptografar. A shared contract key
' links an inclusion payload to its later exclusion.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Web.Services.Protocols
Imports Talledex.UAU.API.Client.Contratos.ContratosVenda.DTO
Imports Talledex.UAU.API.Client.Contratos.Tabelas
Imports Talledex.UAU.API.Client.Recebimentos.DTO
Imports Talledex.UAU.Comp.Integracao.Inadimplencia
Imports Talledex.UAU.Comp.Integracao.Inadimplencia.Comum.Enumeradores
Imports Talledex.UAU.Comp.Integracao.Inadimplencia.Transferencias
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Comp.SPC.Interfaces
Imports Talledex.UAU.Comp.SPC.Services
Imports Talledex.UAU.Comp.WebServiceSerasa
Imports Talledex.UAU.ConfigInadimplencia.DTOs
Imports Talledex.UAU.ConfigInadimplencia.DTOs.Integracao.DTOs
Imports Talledex.UAU.ConfigInadimplencia.Enumeradores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL.UAUADODB
Imports Talledex.UAU.EmprestimoFolha.Utils
Imports Talledex.UAU.Infra.Utils.Metodos
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Integracao.SPC.Modelos
Imports Talledex.UAU.Interfaces.Infra.Criptografia
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Recebimentos.Services
Imports Talledex.UAU.Recebimentos.UAUManager
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Utils.Excel
Imports UAU.Pagamentos.Regras
Imports UAUADODB

Partial Public Class GerIntegracaoSPC

#Region "Integração SPC BRASIL"

    ''' <summary>
    ''' Public entry point for one installment. Validation and configuration problems come back as
    ''' Sucesso False without throwing. Web service failures roll back and return the service
    ''' message. Unexpected exceptions roll back, write an event and are rethrown.
    ''' </summary>
    Public Function ExecutarIntegracaoExcluirSpcBrasil(oParcela As DTOParcelaTitular, usuario As String, idConfiguracao As Integer, _
                                                       idOperador As Integer, idMotivoExclusao As Integer, descrMotivoExclusao As String) As ResultadoExecucao

        Dim dadosWsSpcBrasil As New WebServiceSpcBrasil.InsumoSPCWS
        Dim resultadoEnvio As New ResultadoExecucao
        Dim dadosControleSpc As New ControleSPCSerasa
        Dim consultaSpcSerasa As New SPCSerasa
        Dim numControl As New GerNumControl
        Dim config As New DTOInadimplencia
        Dim configOperador As New DTOInadimplenciaOperador
        Dim configSpcBrasil As New DTOSpcBrasil
        Dim gerEventos As New GerEventos
        ' The SPCSerasa update after the web service call runs between BeginTransaction and
        ' CommitTransaction on this thread's manager, and the catch block rolls it back.
        Dim transMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim msg As String = String.Empty
        Dim rastreioSpc As New ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO
        Try
            resultadoEnvio.Sucesso = True
            ' msg holds the installment identification. Every later message in this method is
            ' appended to it, so the caller can tell which installment a message belongs to.
            msg = MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcela, "")
            ' The result object is replaced by the validation result. Exclusion checks the
            ' exclusion permission and skips the send-block check that only inclusion performs.
            resultadoEnvio = ValidarEnvioSpcBrasil(oParcela, usuario, EnumAcaWsSpcBrasil.excluir)
            If Not resultadoEnvio.Sucesso Then
                Return resultadoEnvio
            End If

            ' The control row is guaranteed before any other step. Its EOF state is read at the
            ' end to decide whether a control deletion is executed.
            dadosControleSpc = GarantirRegistroControle(oParcela, TipoIntegradora.SPCBrasil, 0, usuario)
            ' Filled from the installment now, but written to the database only after the web
            ' service accepts the exclusion.
            Dim sp As SPCSerasaInfo = Me.MontarInfoSpc(oParcela, TipoIntegradora.SPCBrasil)


            config = ObterConfiguracao(idConfiguracao)

            ' A missing configuration and one with Id 0 are both treated as absent.
            If config Is Nothing OrElse config.Id = 0 Then
                resultadoEnvio.LimparMensagem()
                msg = String.Format("{0} Configuração não encontrada!.", msg)
                resultadoEnvio.LimparMensagem()
                resultadoEnvio.AddMensagem(msg)
                resultadoEnvio.Sucesso = False
                Return resultadoEnvio
            End If

            ' The installment's company must be among the companies linked to the configuration.
            ' For example, Empresa 5 with linked companies 1 and 3 stops here, before any web
            ' service traffic.
            If config.Empresas Is Nothing OrElse config.Empresas.Count = 0 OrElse Not config.Empresas.Any(Function(x) x.Id = oParcela.Empresa) Then
                resultadoEnvio.LimparMensagem()
                msg = String.Format("{0} A empresa da parcela não possui configuração de integração vinculada!.", msg)
                resultadoEnvio.LimparMensagem()
                resultadoEnvio.AddMensagem(msg)
                resultadoEnvio.Sucesso = False
                Return resultadoEnvio
            End If

            ' Built before the SPCSerasa lookup because the payload itself is serialized into the
            ' tracking data below.
            dadosWsSpcBrasil = MontarDadosExcluirTitularSpcBrasil(oParcela, idMotivoExclusao, descrMotivoExclusao)

            ' Loaded by NumSPC. When no row exists, the method returns the successful validation
            ' result without calling the web service.
            consultaSpcSerasa.LoadByPrimaryKey(oParcela.NumSPC)

            If consultaSpcSerasa.DefaultView.EOF Then
                Return resultadoEnvio
            End If


            ' Existing tracking JSON is deserialized so that earlier entries survive and only
            ' Baixa is replaced. A null or empty column leaves the fresh DTO created at
            ' declaration.
            If Not IsDBNull(consultaSpcSerasa.DefaultView.Fields.Item("RastreioEnvio_spc").Value) AndAlso Not String.IsNullOrEmpty(consultaSpcSerasa.DefaultView.Fields.Item("RastreioEnvio_spc").Value.ToString) Then
                rastreioSpc = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO)(CStr(consultaSpcSerasa.DefaultView.Fields.Item("RastreioEnvio_spc").Value))
            End If
            ' Baixa records the rule used, the configured endpoint and the payload exactly as it
            ' will be sent.
            rastreioSpc.Baixa = New ConfigInadimplencia.DTOs.DadosRastreioDTO(oParcela.RegraUtilizada, config.Endereco, Newtonsoft.Json.JsonConvert.SerializeObject(dadosWsSpcBrasil))

            ' Executed before BeginTransaction, outside the transaction rolled back on web service
            ' failure. Single quotes are doubled so the JSON fits inside the SQL literal.
            consultaSpcSerasa.ExecuteSql(String.Format("UPDATE SPCSerasa SET RastreioEnvio_spc = '{0}' WHERE Num_spc = {1}", Newtonsoft.Json.JsonConvert.SerializeObject(rastreioSpc).Replace("'", "''"), consultaSpcSerasa.Num_spc))

            ' The transaction covers only the web service attempt and the row update that depends
            ' on its success.
            transMgr.BeginTransaction()

            'tentativa de exclusao webservice
            resultadoEnvio = ExcluirSpcBrasilWebService(idOperador, dadosWsSpcBrasil, usuario, config)

            ' On failure the result message becomes the identification plus the service message
            ' and a trailing period.
            If Not resultadoEnvio.Sucesso Then
                transMgr.RollbackTransaction()
                msg = String.Format("{0} {1}.", msg, resultadoEnvio.Mensagem)
                resultadoEnvio.LimparMensagem()
                resultadoEnvio.AddMensagem(msg)
                Return resultadoEnvio
            End If

            ' The key and the original registration user and date are copied from the installment
            ' so the altered row keeps them. The baixa fields record the current user and today's
            ' date without a time part.
            sp.Num_spc = oParcela.NumSPC
            sp.UsrCad_spc = oParcela.UsrCad
            sp.DataCad_spc = oParcela.DataCad
            sp.UsrBaixa_spc = usuario
            sp.DataBaixa_spc = DateTime.Today
            sp.Status_spc = 1
            ' The same tracking JSON saved before the call is written again as part of the altered
            ' row.
            sp.RastreioEnvio_spc = Newtonsoft.Json.JsonConvert.SerializeObject(rastreioSpc)
            consultaSpcSerasa.Alter(sp)
            transMgr.CommitTransaction()
            ' Runs after the commit, directly on the connection, and only when
            ' GarantirRegistroControle returned a row. The action code comes from
            ' RetornarCodigoAcaoSPC("E").
            If dadosControleSpc.DefaultView.EOF = False Then
                UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(oParcela, TipoIntegradora.SPCBrasil, RetornarCodigoAcaoSPC("E")))
            End If
            msg = String.Format("{0} {1}", msg, resultadoEnvio.Mensagem)
            resultadoEnvio.LimparMensagem()
            resultadoEnvio.AddMensagem(msg)
            Return resultadoEnvio
        Catch ex As Exception
            transMgr.RollbackTransaction()
            ' The event key lists Empresa, Obra, NumVen, numParc, NumParcGer, TipoPar and CodPes,
            ' and the text includes the configuration, the operator id and the payload. The bare
            ' Throw that follows keeps the original stack.
            gerEventos.InserirEventos(gerEventos.MontarInfoEventos(String.Format("SPC {0}-{1}-{2}-{3}-{4}-{5}-{6}", oParcela.Empresa, oParcela.Obra, _
                                                                                 oParcela.NumVen, oParcela.numParc, oParcela.NumParcGer, _
                                                                                 oParcela.TipoPar, oParcela.CodPes), "Integração SPC", "Exclusão", usuario, _
                                                                                 "Rotina de envio SPC Brasil", String.Format("Erro no fluxo de envio. Objeto:{0}." & vbCrLf & _
                                                                                                                             "Operador:{1}." & vbCrLf & "{2}. Exceção: {3}.", _
                                                                                                                             config.ToString, idOperador, _
                                                                                                                             dadosWsSpcBrasil.ToString, ex.Message)))
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks run in a fixed order and the first failure returns: installment present, person row,
    ''' address row with key 1, required fields, then the action-specific checks. The header message
    ''' is always added first. TemPermissao starts True, so an action other than inserir or excluir
    ''' passes the permission step.
    ''' </summary>
    Private Function ValidarEnvioSpcBrasil(oParcelas As DTOParcelaTitular, usuario As String, acao As EnumAcaWsSpcBrasil) As ResultadoExecucao
        Dim resultadoValidacao As New ResultadoExecucao
        Dim permissoes As New GerPermissoes
        Dim valideAcessoPer As New ValidadePermissao
        Dim mensBloqueio As String = String.Empty
        Dim camposFaltantes As New StringBuilder
        Dim pessoa As New Pessoas
        Dim endereco As New PesEndereco
        Try
            resultadoValidacao.Sucesso = True
            valideAcessoPer.TemPermissao = True

            resultadoValidacao.AddMensagem("Validação dos dados para integração SPC Brasil:")
            'Verificar se existe parcela selecionada
            If IsNothing(oParcelas) Then
                resultadoValidacao.AddMensagem("Selecione a parcela para envio SPC Brasil")
                resultadoValidacao.Sucesso = False
                Return resultadoValidacao
            End If

            'verificar se os dados do titular estão preenchidos para o Envio
            pessoa.LoadByPrimaryKey(oParcelas.CodPes)
            ' Only the address with second key 1 is validated here, and it is the same address the
            ' inclusion payload uses.
            endereco.LoadByPrimaryKey(oParcelas.CodPes, 1)
            If pessoa.RowCount = 0 Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcelas, "Os dados do titular não estão preenchidos. Verifique"))
                Return resultadoValidacao
            End If

            If endereco.RowCount = 0 Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcelas, "Os dados do endereço do titular não estão preenchidos. Verifique"))
                Return resultadoValidacao
            End If

            camposFaltantes.Clear()

            ' DadosValidosParaRemessaSPC fills camposFaltantes with the missing fields, which are
            ' then quoted in the failure message. It is cleared first so only this check's fields
            ' appear.
            If Not DadosValidosParaRemessaSPC(pessoa, camposFaltantes, endereco) Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcelas, String.Format("Campos obrigatórios: {0}.", camposFaltantes.ToString())))
                Return resultadoValidacao
            End If

            Select Case acao
                Case EnumAcaWsSpcBrasil.inserir
                    'Verificar bloqueios para envio
                    If Me.ExisteBloqueioDeEnvioTitularParcelaSistemaRestricao(oParcelas, mensBloqueio) Then
                        resultadoValidacao.Sucesso = False
                        resultadoValidacao.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcelas, String.Format("Bloqueio de envio: {0}.", mensBloqueio)))
                        Return resultadoValidacao
                    End If
                    ' Both actions use the permission code CRSPC. Inclusion needs the Inclusao
                    ' level and exclusion the Exclusao level.
                    valideAcessoPer = permissoes.UsuarioPossuiPermissao(usuario, "CRSPC", EnumPermissaoUAU.Inclusao)
                Case EnumAcaWsSpcBrasil.excluir
                    valideAcessoPer = permissoes.UsuarioPossuiPermissao(usuario, "CRSPC", EnumPermissaoUAU.Exclusao)
            End Select
            If Not valideAcessoPer.TemPermissao Then
                resultadoValidacao.Sucesso = False
                resultadoValidacao.AddMensagem(valideAcessoPer.MensValidacao)
                resultadoValidacao.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBrasil, oParcelas, String.Format("{0}.", valideAcessoPer.MensValidacao)))
                Return resultadoValidacao
            End If

            'retornar lista de parcelas validadas
            Return resultadoValidacao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds the inclusion payload from the person, the first phone and address key 1. Tipo_pes 0
    ''' produces an individual with CPF, name, birth date and phone. Tipo_pes 1 produces a company
    ''' with CNPJ, corporate name and trade name. Any other value leaves the person type and data
    ''' unset.
    ''' </summary>
    Private Function MontarDadosInserirTitularSpcBrasil(oParcelas As DTOParcelaTitular, idNaturezaInclusao As Integer) As WebServiceSpcBrasil.InsumoSPCWS
        Dim pessoa As New Pessoas
        Dim telefone As New PesTel
        Dim endereco As New PesEndereco
        Dim tipoPessoa As Byte = 0
        Dim dadosSpc As New WebServiceSpcBrasil.InsumoSPCWS
        Dim dadosEndereco As New WebServiceSpcBrasil.EnderecoWS
        Dim naturezaInclusao As New WebServiceSpcBrasil.naturezainclusao

        Try

            pessoa.LoadByPrimaryKey(oParcelas.CodPes)
            ' TOP 1 without an ORDER BY, so the phone used is whichever row the database returns
            ' first.
            telefone.loadDefaultView($" SELECT TOP 1 ddd_tel, fone_tel FROM PesTel WHERE pes_tel = {pessoa.Cod_pes} ")

            endereco.LoadByPrimaryKey(oParcelas.CodPes, 1)
            tipoPessoa = pessoa.Tipo_pes

            ' Without an address row an empty EnderecoWS is still attached to the payload.
            If endereco.RowCount > 0 Then
                dadosEndereco.cep = endereco.CEP_pend
                dadosEndereco.logradouro = endereco.Endereco_pend
                dadosEndereco.bairro = endereco.Bairro_pend
                dadosEndereco.numero = endereco.NumEnd_pend
            End If

            naturezaInclusao.id = idNaturezaInclusao
            ' The Specified flags are set because XML serialization omits value-type fields whose
            ' Specified companion is False.
            naturezaInclusao.idSpecified = True

            dadosSpc.datacompra = oParcelas.DataCadVenda
            dadosSpc.datacompraSpecified = True
            dadosSpc.datavencimento = oParcelas.DataVenc
            dadosSpc.codigotipodevedor = oParcelas.TipoTitular
            ' Uses the same key builder as the exclusion payload, so a later exclusion can match
            ' this inclusion.
            dadosSpc.numerocontrato = MontarChaveContratoSpcBrasil(oParcelas)
            dadosSpc.valordebito = oParcelas.ValParc
            dadosSpc.valordebitoSpecified = True
            dadosSpc.naturezainclusao = naturezaInclusao
            dadosSpc.enderecopessoa = dadosEndereco

            Select Case tipoPessoa
                Case 0
                    Dim dadosCPF As New WebServiceSpcBrasil.Cpf
                    Dim dadosTelefone As New WebServiceSpcBrasil.Telefone
                    Dim pesFiscaSpc As New WebServiceSpcBrasil.pessoafisicaWS
                    dadosCPF.numero = pessoa.Cpf_pes
                    ' A phone is sent only when both DDD and number are non-blank. A value that
                    ' Convert cannot turn into a number throws, and the exception is rethrown to
                    ' the caller.
                    If telefone.RowCount > 0 AndAlso (Not String.IsNullOrEmpty(Trim(telefone.Ddd_tel)) And Not String.IsNullOrEmpty(Trim(telefone.Fone_tel))) Then
                        dadosTelefone.numeroddd = Convert.ToInt32(MetodosGerais.RetornaApenasNumeros(telefone.Ddd_tel))
                        dadosTelefone.numero = Convert.ToInt64(MetodosGerais.RetornaApenasNumeros(telefone.Fone_tel))
                    End If
                    pesFiscaSpc.cpf = dadosCPF
                    pesFiscaSpc.nome = pessoa.Nome_pes
                    pesFiscaSpc.datanascimento = pessoa.Dtnasc_pes
                    pesFiscaSpc.datanascimentoSpecified = True
                    pesFiscaSpc.telefone = dadosTelefone

                    dadosSpc.tipopessoa = Comp.WebServiceSpcBrasil.TipoPessoa.F
                    dadosSpc.dadospessoafisica = pesFiscaSpc
                Case 1
                    Dim dadosCNPJ As New WebServiceSpcBrasil.Cnpj
                    Dim pesJuridicaSpc As New WebServiceSpcBrasil.pessoajuridicaWS
                    ' The CNPJ is read from Cpf_pes, the column that holds the document number for
                    ' both person types.
                    dadosCNPJ.numero = pessoa.Cpf_pes
                    pesJuridicaSpc.cnpj = dadosCNPJ
                    pesJuridicaSpc.razaosocial = pessoa.Nome_pes
                    pesJuridicaSpc.nomecomercial = pessoa.NomeFant_Pes

                    dadosSpc.tipopessoa = Comp.WebServiceSpcBrasil.TipoPessoa.J
                    dadosSpc.dadospessoajuridica = pesJuridicaSpc
            End Select
            Return dadosSpc
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Every exclusion payload carries the contract key and due date. Individuals send only the CPF
    ''' and the reason id. Companies also send the CNPJ, names, purchase date, debtor type, debt
    ''' value and the reason description, which is set only in the company branch.
    ''' </summary>
    Private Function MontarDadosExcluirTitularSpcBrasil(oParcelas As DTOParcelaTitular, idMotivoExclusao As Integer, descrMotivoExclusao As String) _
        As WebServiceSpcBrasil.InsumoSPCWS
        Dim dadosExcluirSpcBrasil As New WebServiceSpcBrasil.InsumoSPCWS
        Dim pessoa As New Pessoas
        Dim tipoPessoa As Byte = 0
        Dim motivoExclusao As New WebServiceSpcBrasil.motivoexclusao

        Try
            pessoa.LoadByPrimaryKey(oParcelas.CodPes)
            tipoPessoa = pessoa.Tipo_pes

            motivoExclusao.id = idMotivoExclusao
            motivoExclusao.idSpecified = True

            dadosExcluirSpcBrasil.numerocontrato = Me.MontarChaveContratoSpcBrasil(oParcelas)
            dadosExcluirSpcBrasil.datavencimento = oParcelas.DataVenc

            Select Case tipoPessoa
                Case 0
                    Dim dadosCPF As New WebServiceSpcBrasil.Cpf
                    Dim pesFiscaSpc As New WebServiceSpcBrasil.pessoafisicaWS
                    dadosCPF.numero = pessoa.Cpf_pes
                    pesFiscaSpc.cpf = dadosCPF

                    dadosExcluirSpcBrasil.tipopessoa = Comp.WebServiceSpcBrasil.TipoPessoa.F
                    dadosExcluirSpcBrasil.dadospessoafisica = pesFiscaSpc
                    dadosExcluirSpcBrasil.motivoexclusao = motivoExclusao

                Case 1
                    Dim dadosCNPJ As New WebServiceSpcBrasil.Cnpj
                    Dim pesJuridicaSpc As New WebServiceSpcBrasil.pessoajuridicaWS
                    dadosCNPJ.numero = pessoa.Cpf_pes
                    pesJuridicaSpc.cnpj = dadosCNPJ
                    pesJuridicaSpc.razaosocial = pessoa.Nome_pes
                    pesJuridicaSpc.nomecomercial = pessoa.NomeFant_Pes

                    motivoExclusao.descricaomotivo = descrMotivoExclusao

                    dadosExcluirSpcBrasil.tipopessoa = Comp.WebServiceSpcBrasil.TipoPessoa.J
                    dadosExcluirSpcBrasil.dadospessoajuridica = pesJuridicaSpc
                    dadosExcluirSpcBrasil.datacompra = oParcelas.DataCadVenda
                    dadosExcluirSpcBrasil.datacompraSpecified = True
                    dadosExcluirSpcBrasil.codigotipodevedor = oParcelas.TipoTitular
                    dadosExcluirSpcBrasil.valordebito = oParcelas.ValParc
                    dadosExcluirSpcBrasil.valordebitoSpecified = True

                    dadosExcluirSpcBrasil.motivoexclusao = motivoExclusao
            End Select
            Return dadosExcluirSpcBrasil
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' When NovoIdContrato is 0, the key joins
    ''' Empresa|Obra|NumVen|TipoPar|numParc|NumParcGer|CodPes; for example 1|10|25|1|3|3|100.
    ''' Otherwise NumSPC alone is the key, as in "4512". This order differs from the event text in
    ''' the exclusion catch block, which puts numParc before TipoPar.
    ''' </summary>
    Private Function MontarChaveContratoSpcBrasil(oParcelas As DTOParcelaTitular) As String
        Try
            If oParcelas.NovoIdContrato = 0 Then
                Return String.Format("{0}|{1}|{2}|{3}|{4}|{5}|{6}", oParcelas.Empresa, oParcelas.Obra, oParcelas.NumVen,
                                     oParcelas.TipoPar, oParcelas.numParc, oParcelas.NumParcGer, oParcelas.CodPes)
            Else
                Return String.Format("{0}", oParcelas.NumSPC)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Maps only the key, value, due date and contract fields. tipo is stored in EnviadoPara_spc,
    ''' while status, users and dates are left for the caller to set.
    ''' </summary>
    Private Function MontarInfoSpc(parcela As DTOParcelaTitular, tipo As Integer) As Talledex.UAU.Repositorio.SPCSerasaInfo
        Dim sp As New Repositorio.SPCSerasaInfo
        Try
            sp.Empresa_spc = parcela.Empresa
            sp.Obra_spc = parcela.Obra
            sp.NumVen_spc = parcela.NumVen
            sp.TipoPar_spc = parcela.TipoPar

            sp.NumParc_spc = parcela.numParc
            sp.NumParcGer_spc = parcela.NumParcGer
            sp.ValParc_spc = parcela.ValParc
            sp.CodPes_spc = parcela.CodPes
            sp.DataVenc_spc = parcela.DataVenc
            sp.NovoIdContrato_spc = parcela.NovoIdContrato
            sp.EnviadoPara_spc = tipo
            Return sp
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' A configuration lookup failure returns Sucesso False with the exception message and stack
    ''' trace. A web service failure is logged as an event and returned. If the lookup yields
    ''' Nothing, the result is returned without Sucesso or Mensagem being set.
    ''' </summary>
    Private Function InserirSpcBrasilWebService(configSpcBrasil As DTOSpcBrasil, spc As WebServiceSpcBrasil.InsumoSPCWS,
                                                ByVal usuario As String) As ResultadoExecucao
        Dim confIntegracaoSpcBrasil As New Integracao.Inadimplencia.ParametrosIntegracaoSpcBrasil
        Dim resultadoTransmissao As New ResultadoExecucao
        Dim rpsRecebido As String = String.Empty
        Dim gerEventos As New GerEventos
        Dim criptografia As IUAUCriptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()


        Try
            confIntegracaoSpcBrasil = BuscarConfiguracaoIntegracaoSpcBrasil(configSpcBrasil)
        Catch ex As Exception
            resultadoTransmissao.Sucesso = False
            resultadoTransmissao.Mensagem = $"Não foi possível buscar as configurações da integração com SPC Brasil: {ex.Message} - {ex.StackTrace}"
            Return resultadoTransmissao
        End Try

        If Not IsNothing(confIntegracaoSpcBrasil) Then

            Try
                ' The web service response string becomes the result message, which the caller
                ' appends to its identification.
                rpsRecebido = WebServiceSpcBrasil(confIntegracaoSpcBrasil).incluirSpc(spc)
                resultadoTransmissao.Sucesso = True
                resultadoTransmissao.Mensagem = rpsRecebido
            Catch exTransmissao As Exception
                gerEventos.InserirEventos(gerEventos.MontarInfoEventos("SPC", "Integração SPC", "Inclusão", usuario, "Rotina de envio SPC Brasil",
                                          $"Validações feitas pelo WebService de inclusão do SPC Brasil: {exTransmissao.Message}"))
                resultadoTransmissao.Sucesso = False
                resultadoTransmissao.Mensagem = $"Validações feitas pelo WebService de inclusão do SPC Brasil: {exTransmissao.Message}"
                Return resultadoTransmissao

            End Try
        End If
        Return resultadoTransmissao
    End Function
    ''' <summary>
    ''' Credentials come from the operator record and configuracao.Endereco when idOperador is
    ''' positive and configuracao is given. Otherwise they come from cfgSpcBrasil if supplied, or
    ''' else from an empty DTOSpcBrasil. Configuration errors are rethrown here, unlike in
    ''' inclusion, so the caller's catch rolls back and logs them.
    ''' </summary>
    Private Function ExcluirSpcBrasilWebService(idOperador As Integer, spc As WebServiceSpcBrasil.InsumoSPCWS,
                                                ByVal usuario As String,
                                                Optional configuracao As DTOInadimplencia = Nothing,
                                                Optional cfgSpcBrasil As DTOSpcBrasil = Nothing) As ResultadoExecucao
        Dim confIntegracaoSpcBrasil As New Integracao.Inadimplencia.ParametrosIntegracaoSpcBrasil
        Dim rpsRecebido As String = String.Empty
        Dim resultadoTransmissao As New ResultadoExecucao
        Dim gerEventos As New GerEventos
        Dim configSpcBrasil As New DTOSpcBrasil
        Dim configOperador As New DTOInadimplenciaOperador
        Dim criptografia As IUAUCriptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()

        Try
            If idOperador > 0 And configuracao IsNot Nothing Then

                configOperador = ObterOperador(idOperador)

                If Not (String.IsNullOrEmpty(configOperador.Senha)) Then
                    ' Senha is replaced by the output of Encriptografar, and that transformed
                    ' value is what reaches DTOSpcBrasil.
                    configOperador.Senha = criptografia.AlgorithmAes.Encriptografar(configOperador.Senha)
                End If

                If configOperador Is Nothing Or configOperador.Id = 0 Then
                    resultadoTransmissao.Mensagem = "Operador não encontrado."
                    resultadoTransmissao.Sucesso = False
                    Return resultadoTransmissao
                End If

                configSpcBrasil.URL = configuracao.Endereco
                configSpcBrasil.Operador = configOperador.Operador
                configSpcBrasil.Senha = configOperador.Senha
            ElseIf cfgSpcBrasil IsNot Nothing Then
                configSpcBrasil = cfgSpcBrasil

            End If
            confIntegracaoSpcBrasil = BuscarConfiguracaoIntegracaoSpcBrasil(configSpcBrasil)

        Catch ex As Exception
            Throw
        End Try


        If Not IsNothing(confIntegracaoSpcBrasil) Then

            Try
                ' Sucesso is True only when excluirSpc returns without throwing. Any exception
                ' becomes an event plus a failed result rather than propagating.
                rpsRecebido = WebServiceSpcBrasil(confIntegracaoSpcBrasil).excluirSpc(spc)
                resultadoTransmissao.Sucesso = True
                resultadoTransmissao.Mensagem = rpsRecebido
            Catch exTransmissao As Exception
                gerEventos.InserirEventos(gerEventos.MontarInfoEventos("SPC", "Integração SPC", "Exclusão", usuario, "Rotina de envio SPC Brasil",
                                          $"Validações feitas pelo WebService de exclusão do SPC Brasil: {exTransmissao.Message}"))
                resultadoTransmissao.Sucesso = False
                resultadoTransmissao.Mensagem = $"Validações feitas pelo WebService de exclusão do SPC Brasil: {exTransmissao.Message}"
                Return resultadoTransmissao

            End Try
        End If
        Return resultadoTransmissao
    End Function

    ''' <summary>
    ''' A missing key is detected by the caller through the returned object, as
    ''' ExecutarIntegracaoExcluirSpcBrasil does with its EOF check.
    ''' </summary>
    Public Function ConsultarSpcSerasaPorChave(numSpc As Integer) As Repositorio.SPCSerasa
        Dim consultaSpcSerasa As New Repositorio.SPCSerasa
        Try
            consultaSpcSerasa.LoadByPrimaryKey(numSpc)
        Catch ex As Exception
            Throw ex
        End Try
        Return consultaSpcSerasa
    End Function

    ''' <summary>
    ''' Função retorna as configurações necessarias para a integração sem a necessidade de injetar as configurações do integrador
    ''' </summary>
    Private Function PreencherDadosConexaoSpcBrasil(configuracao As DTOInadimplencia, idOperador As Integer) As DTOSpcBrasil
        ' Same credential assembly as the first branch of ExcluirSpcBrasilWebService. Here an
        ' operator that is not found yields Nothing instead of a failure message, and configuracao
        ' is dereferenced without a check.
        Dim configOperador As New DTOInadimplenciaOperador
        Dim configSpcBrasil As New DTOSpcBrasil
        Dim criptografia As IUAUCriptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()
        Dim configuracaoDTO As New DTOInadimplencia

        'Preencher configuração de operador
        configOperador = ObterOperador(idOperador)

        If Not (String.IsNullOrEmpty(configOperador.Senha)) Then
            configOperador.Senha = criptografia.AlgorithmAes.Encriptografar(configOperador.Senha)
        End If

        If configOperador Is Nothing Or configOperador.Id = 0 Then
            Return Nothing
        End If

        configSpcBrasil.URL = configuracao.Endereco
        configSpcBrasil.Operador = configOperador.Operador
        configSpcBrasil.Senha = configOperador.Senha

        Return configSpcBrasil

    End Function

#End Region

End Class
