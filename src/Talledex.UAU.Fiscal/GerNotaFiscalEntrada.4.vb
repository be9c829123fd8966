' Imports one incoming fiscal document from spreadsheet data and ties it to a payment process and,
' optionally, one of its installments. GravarNotaFiscalPlanilha first looks for a matching stored
' document. A found document is linked as is, rejected, or resaved from its stored items and then
' linked; a missing one is saved from the DTO and then linked. Saves and links run inside a thread
' transaction that is committed on success and rolled back when a save fails or an exception is
' raised. ValidarNotaFiscalPlanilha returns the first failed precondition as text, and
' ExisteColunasExcelNotafiscal checks the import grid's columns against the expected list.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Fiscal.Validacoes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra
Imports Newtonsoft.Json

Partial Public Class GerNotaFiscalEntrada


#Region "Gravação de uma NF por importação do Excel"

    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso tells whether the document ended up linked to
    ''' numeroProcesso and parcela. A failure message comes either from this method or from
    ''' GravarDados. Exceptions are rethrown after the rollback, so callers must handle both kinds
    ''' of failure.
    ''' </summary>
    Public Function GravarNotaFiscalPlanilha(ByVal DTONotaFiscalEntrada As DTONotaFiscalEntrada, ByVal loginUsrLogado As String, ByVal numeroProcesso As Integer, ByVal parcela As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim transaction As TransactionMgr = Nothing
        Dim processoPagto As New GerProcessoPagamento
        Dim Chave As String
        Dim GerAnexo As New GerAnexo
        Dim mensagem As String = String.Empty
        Dim ConfigUau As New GerConfiguracoesUAU
        Dim reposParcProc As New Parc_Proc
        Dim gerAnexos As New GerAnexo
        Dim rsNotaFiscalEnt As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim reposItensNota As New ItensNotaFiscalEnt

        Try
            ' The lookup uses the DTO's company, sender, auxiliary number, type and access key.
            ' Any row found means the document already exists, so the code takes the linking
            ' branch instead of inserting it.
            rsNotaFiscalEnt = BuscarDadosGeraisNFEntrada(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.CodPes_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe, "", "NF", 0, 1, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Tipo_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.ChaveNFe_nfe, False)
            'VERIFICA SE A NOTA JÁ EXISTE, CASO EXISTA ELA É VINCULADA, CASO NÃO EXISTA ELA É GRAVADA E EM SEGUIDA VINCULADA.
            If rsNotaFiscalEnt.EOF = False Then

                ' Rejects when either company setting is on and NotaFiscalTemVinculo reports an
                ' existing link, checked with origin 3 against the stored document number. Or
                ' evaluates both settings, while AndAlso runs the link query only when at least
                ' one of them is on.
                If (processoPagto.NaoPermitirVincDocProcDif(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe) Or processoPagto.GerarRetencoesPeloValorDaNF(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe) = True) AndAlso processoPagto.NotaFiscalTemVinculo(3, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, CInt(rsNotaFiscalEnt.Fields("Num_nfe").Value), mensagem, numeroProcesso, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Obra_nfe, 0, 0, 0) = True Then
                    'Selecionar um tipo de origem pois qualquer configuração do banco de dados retorna true, já que não tem filtro na pesquisa.
                    resultado.Sucesso = False
                    resultado.Mensagem = "O documento fiscal já possui vínculo. De acordo com as configurações, não é permitido vincular um documento fiscal em processos diferentes."
                    Return resultado
                End If

                ' Status 1 blocks linking. Any other status copies the stored number, auxiliary
                ' number and dates into the DTO, so the later save and link address the existing
                ' record rather than the spreadsheet values.
                If rsNotaFiscalEnt.Fields("Status_nfe").Value <> 1 Then
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.Status_nfe = rsNotaFiscalEnt.Fields("Status_nfe").Value
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe = rsNotaFiscalEnt.Fields("Num_nfe").Value
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe = rsNotaFiscalEnt.Fields("NumNfAux_nfe").Value
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataEmis_nfe = rsNotaFiscalEnt.Fields("DataEmis_nfe").Value
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe = rsNotaFiscalEnt.Fields("DataSaiEnt_nfe").Value
                    ' When ProcessoTemVinculo is true, the stored document is linked with its
                    ' stored total. This happens with no transaction and no resave of items or
                    ' totals, and the returned result sets only Sucesso.
                    If ProcessoTemVinculo(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Obra_nfe, numeroProcesso, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe) Then
                        VincularNotaFiscalAoPocesso(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Obra_nfe, numeroProcesso, parcela, False, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataEmis_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe, rsNotaFiscalEnt.Fields("ValorTotNota_nfe").Value)
                        resultado.Sucesso = True
                        Return resultado
                    End If

                    'CARREGA DADOS DOS SERVIÇOS
                    reposItensNota = ConsultaItensNotaFiscalEnt(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe)
                    ' The total is cleared because it is rebuilt below from the stored items,
                    ' replacing any value the spreadsheet supplied.
                    DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe = 0
                    ' Each stored item is copied into a new ItensNotaFiscalEntInfoExt and appended
                    ' to the DTO's service list. The DTO then carries the database's items before
                    ' the totals are recalculated and saved.
                    Do While reposItensNota.DefaultView.EOF = False
                        Dim itemServico As New ItensNotaFiscalEntInfoExt
                        With itemServico
                            .STPis_infe = reposItensNota.STPis_infe
                            .CalcImposto_infe = reposItensNota.CalcImposto_infe
                            .DescrServ_infe = reposItensNota.DescrServ_infe
                            .EmpresaNfe_infe = reposItensNota.EmpresaNfe_infe
                            .Item_Infe = reposItensNota.Item_Infe
                            .NaturezaCredito_infe = reposItensNota.NaturezaCredito_infe
                            .NumApi_infe = reposItensNota.NumApi_infe
                            .NumServ_infe = reposItensNota.NumServ_infe
                            .NumSTCofins_infe = reposItensNota.NumSTCofins_infe
                            .NumSTPis_infe = reposItensNota.NumSTPis_infe
                            .Num_infe = reposItensNota.Num_infe
                            .PorcCofinsCredito_infe = reposItensNota.PorcCofinsCredito_infe
                            .PorcPisCredito_infe = reposItensNota.PorcPisCredito_infe
                            .Qtde_infe = reposItensNota.Qtde_infe
                            .STCofins_infe = reposItensNota.STCofins_infe
                            .Tipo_infe = reposItensNota.Tipo_infe
                            .Unid_infe = reposItensNota.Unid_infe
                            .ValBaseCofinsCredito_infe = reposItensNota.ValBaseCofinsCredito_infe
                            .ValBasePisCredito_infe = reposItensNota.ValBasePisCredito_infe
                            .ValCofinsCredito_infe = reposItensNota.ValCofinsCredito_infe
                            .Valor_Infe = reposItensNota.Valor_Infe
                            .ValPisCredito_infe = reposItensNota.ValPisCredito_infe
                            .ValUnit_infe = reposItensNota.ValUnit_infe
                            .CFOP_infe = reposItensNota.CFOP_infe
                        End With

                        ' The item value is added to the total, which starts at zero, so
                        ' items of 100 and 50 set it to 150.
                        DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe += itemServico.Valor_Infe
                        DTONotaFiscalEntrada.RetornarListaItensServico.Add(itemServico)

                        reposItensNota.MoveNext()
                    Loop

                    'CALCULO TOTAL SERVICOS
                    PreencheNFTotalServico(DTONotaFiscalEntrada, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Tipo_nfe.ToString, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Especie_nfe, numeroProcesso)
                    'CALCULO TOTAL DA NOTA FISCAL
                    NFCalcularValorTotalNotaFiscal(Dbl(0), Dbl(DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe), Dbl(0), Dbl(0), 0, (Dbl(0) <> 0), (Dbl(0) <> 0), (Dbl(0) <> 0), (Dbl(0) <> 0), DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfISS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfIRRF_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfPIS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCOFINS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfCSSL_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfINSS_nfets, False, Dbl(0), Dbl(0), Dbl(0), Dbl(0), DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValISS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValIRRF_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValPIS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValCOFINS_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValCSSL_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValINSS_nfets, DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe, 0, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.DeduzirNfINSSAdicional_nfets, DTONotaFiscalEntrada.infoNotaFiscalEntTotalServico.ValINSSAdicional_nfets <> 0, 0)

                    'INICIA A TRANSAÇÃO, GRAVA NOTA E VINCULA AO PROCESSO
                    transaction = TransactionMgr.ThreadTransactionMgr()
                    ' The transaction opens only after all reads and calculations, so it spans
                    ' just the save, the link and AtualizaDadosNotaFiscalProcesso. A failure among
                    ' them is undone either by the rollback below or by the Catch block.
                    transaction.BeginTransaction()

                    ' Unlike the new-document branch, GravarDados gets False as its second
                    ' argument here, since this document already exists.
                    resultado = GravarDados(DTONotaFiscalEntrada, False, True, loginUsrLogado)
                    If resultado.Sucesso Then
                        ' Links using the recalculated total, not the stored total used in the
                        ' shortcut above.
                        VincularNotaFiscalAoPocesso(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Obra_nfe, numeroProcesso, parcela, False, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataEmis_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.DataSaiEnt_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.NumNfAux_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.ValorTotNota_nfe)
                        Call AtualizaDadosNotaFiscalProcesso(DTONotaFiscalEntrada.infoNotasFiscaisEnt.Empresa_nfe, DTONotaFiscalEntrada.infoNotasFiscaisEnt.Num_nfe)
                        transaction.CommitTransaction()
                    Else
                        transaction.RollbackTransaction()
                    End If
                Else
                    ' Status 1 ends here with Sucesso False and no transaction opened; control
                    ' falls through to the final Return.
                    resultado.Mensagem = "O documento fiscal não pode ser vinculado, pois seu status é 1 - Conferida."
                    resultado.Sucesso = False
                End If
            Else

                ' No matching document was found, so the spreadsheet DTO is saved as a new
                ' document inside a transaction.
                transaction = TransactionMgr.ThreadTransactionMgr()
                transaction.BeginTransaction()

                'GRAVA OS DADOS NA TABELAS NOTASFISCAIS  E NA TOTAL DA NOTA FISCAL COM INFORMAÇÕES VINDAS DO EXCEL
                resultado = GravarDados(DTONotaFiscalEntrada, True, True, loginUsrLogado)

                With DTONotaFiscalEntrada
                    'VINCULA NOTAFISCAL AO PROCESSO
                    If resultado.Sucesso Then

                        VincularNotaFiscalAoPocesso(.infoNotasFiscaisEnt.Empresa_nfe, .infoNotasFiscaisEnt.Obra_nfe, numeroProcesso, parcela, False, .infoNotasFiscaisEnt.DataEmis_nfe, .infoNotasFiscaisEnt.DataSaiEnt_nfe, .infoNotasFiscaisEnt.Num_nfe, .infoNotasFiscaisEnt.NumNfAux_nfe, .infoNotasFiscaisEnt.ValorTotNota_nfe)
                        ' The key is built after GravarDados from whatever Num_nfe the DTO holds
                        ' at that point; for example, Num_nfe 123 gives "NOTASFISCAISENT 123".
                        Chave = String.Format("NotasFiscaisEnt {0}", .infoNotasFiscaisEnt.Num_nfe).ToUpper
                        ' Records an internal comment under that key, stamped with the current
                        ' time and the upper-cased login, before the commit.
                        GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, Chave, "Nota fiscal de entrada gerada pela importação de planilha.", Now, loginUsrLogado.ToUpper, .infoNotasFiscaisEnt.Empresa_nfe,  ,  ,  )

                        transaction.CommitTransaction()
                    Else
                        transaction.RollbackTransaction()
                        ' Returns GravarDados' failed result right after undoing the partial
                        ' write.
                        Return resultado
                    End If
                End With

            End If

            Return resultado

        Catch ex As Exception
            ' transaction is still Nothing when the exception comes before either branch opens
            ' one, for example in the lookup or the recalculation. In that case there is nothing
            ' to roll back.
            If transaction IsNot Nothing Then
                transaction.RollbackTransaction()
            End If
            ' Throw without an argument rethrows the original exception with its stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the import preconditions in a fixed order and returns the message of the first one that
    ''' fails. An empty string means every check passed.
    ''' </summary>
    Private Function ValidarNotaFiscalPlanilha(ByVal empresa As Short, ByVal obra As String, ByVal numeroProcesso As Integer, ByVal parcela As Integer, ByVal serie As String, ByVal codigoRemetente As Integer, ByVal numeroNotaFiscal As String, ByVal especie As String, ByVal loginUsrLogado As String) As String
        Dim mensagem As String = String.Empty
        Dim processoPagto As GerProcessoPagamento = New GerProcessoPagamento()
        Dim validacaoNotaFiscalEnt As ValidacoesNotaFiscal = New ValidacoesNotaFiscal()
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Dim rsPessoa As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim pessoas As GerPessoas = New GerPessoas()
        Dim mensErro As String = String.Empty
        Dim reposPessoas As New Repositorio.Pessoas
        Dim reposProcessoPagametoParam As New DadosProcParam
        Dim reposParcProc As UAUADODB.Recordset = New UAUADODB.Recordset
        Dim reposObras As New Obras
        Dim gerObras As New GerObras
        Dim gerPermissao As New GerPermissoes
        Dim validaPermissao As New Comp.Seguranca.ValidadePermissao


        Try

            ' Empresa and obra must identify an existing site before the access and permission
            ' checks below use them.
            If gerObras.ConsultarObraPorChave(empresa, obra.ToString).DefaultView.EOF Then
                mensErro = "Empresa e/ou obra informadas não existem. "
                Return mensErro
            End If

            mensErro = gerObras.VerificarUsuarioAcessoNaObra(loginUsrLogado, empresa, obra).Mensagem
            If Not String.IsNullOrEmpty(mensErro) Then Return mensErro

            ' The user needs the Inclusao permission on CLDOCFISC for this company and site.
            mensErro = gerPermissao.UsuarioPossuiPermissao(loginUsrLogado, empresa, obra, "CLDOCFISC", EnumPermissaoUAU.Inclusao).MensValidacao
            If Not String.IsNullOrEmpty(mensErro) Then Return mensErro

            If Not processoPagto.ExisteProcessoPorChave(empresa, obra, numeroProcesso) Then
                mensErro = "O processo informado não existe."
                Return mensErro
            End If

            ' With parcela 0, the check is made at process level and the process must have no
            ' linked document at all. Any other value must name an existing installment that has
            ' no linked document.
            If parcela = 0 Then
                If Not processoPagto.ConsultarNotFiscProc(empresa, obra, numeroProcesso).DefaultView.EOF Then
                    mensErro = "O processo informado já possui um documento fiscal vinculado."
                    Return mensErro
                End If
            Else
                If Not processoPagto.ExisteParcelaPorProcessoEChave(empresa, obra, numeroProcesso, parcela) Then
                    mensErro = "A parcela informada não existe no processo."
                    Return mensErro
                End If


                If Not processoPagto.ConsultarNotFiscProc(empresa, obra, numeroProcesso, parcela).DefaultView.EOF Then
                    mensErro = "A parcela informada já possui um documento fiscal vinculado."
                    Return mensErro
                End If
            End If

            'VERIFICA SE O NÚMERO DO PROCESSO É DO TIPO ADTO DE COMISSÃO, ISTO É '20', SE SIM, RETORNA ERRO PARA USUÁRIO.


            If Not processoPagto.ConsultarProcessoDadosProcPorChaveETipo(empresa, obra, numeroProcesso, 20).DefaultView.EOF Then
                mensErro = "Não é permitido inserir documento fiscal para processos do tipo [20 - Adiantamento de Comissão]."
                Return mensErro
            End If

            ' Type 20 is rejected whether it is found through the process data query above or
            ' through this paid-accounts query; both give the same message.
            If Not processoPagto.ConsultarProcessoPorTipoContasPagas(empresa, obra, numeroProcesso, 20).DefaultView.EOF Then
                mensErro = "Não é permitido inserir documento fiscal para processos do tipo [20 - Adiantamento de Comissão]."
                Return mensErro
            End If

            mensErro = processoPagto.EmpresaOuItemPossuiNumAplicacao(empresa, obra, numeroProcesso)
            If Not String.IsNullOrEmpty(mensErro) Then Return mensErro

            ' The series must exist in the series lookup before the sender checks run.
            If BuscarSeriesNFPorChave(serie).DefaultView.EOF Then
                mensErro = "A série informada não é válida para esse processo ou não existe na base de dados."
                Return mensErro
            End If

            ' Only active persons are returned, so an inactive sender fails the same way as an
            ' unknown code.
            rsPessoa = pessoas.ConsultarPessoasAtivaPorChave(codigoRemetente).DefaultView
            If rsPessoa.EOF Then
                mensErro = "O código do remetente informado não existe ou está inativo."
                Return mensErro
            End If

            If Not validacaoNotaFiscalEnt.FoiInformadoCNPJ(rsPessoa.Fields("Cpf_pes").Value) Then
                mensErro = "O remetente informado não possui CNPF/CPF cadastrado. Para gravar o documento fiscal deverá inforamr o CNPF/CPF no cadastro de pessoas."
                Return mensErro
            End If

            reposPessoas = pessoas.ConsultarPessoasComEnderecoPorChave(codigoRemetente)
            If Not reposPessoas.DefaultView.EOF Then
                ' Appending an empty string turns null field values into empty text before they
                ' reach ExisteEnderecoRemetente. No address row at all fails in the Else branch
                ' with its own message.
                If Not validacaoNotaFiscalEnt.ExisteEnderecoRemetente(reposPessoas.DefaultView.Fields("NumBairro").Value & "", reposPessoas.DefaultView.Fields("NumLogradouro").Value & "", False, reposPessoas.DefaultView.Fields("CodIBGE").Value & "", reposPessoas.DefaultView.Fields("CodigoCidade").Value & "") Then
                    mensErro = "O endereço do remetente não foi digitado no cadastro de pessoas, para gravar o documento fiscal deverá informar o endereço no cadastro de pessoas! Observação**: Para notas eletrônicas é necessário também que no cadastro de cidades, exista o código do ibge para o município do endereço."
                    Return mensErro
                End If
            Else
                mensErro = "O endereço do remetente não foi digitado no cadastro de pessoas. Para gravar o documento fiscal deverá inforamr o endereço no cadastro de pessoas."
                Return mensErro
            End If

            ' The company's city must also pass the IBGE code check, not only the sender's
            ' address.
            mensErro = VerificaCodIBGEEmpresaCidade(empresa)

            If Not String.IsNullOrEmpty(mensErro) Then Return mensErro

            mensErro = NumeroNFEstaValido(numeroNotaFiscal, especie, False)
            If Not String.IsNullOrEmpty(mensErro) Then Return mensErro

            'REGRA: Aplica-se apenas nas origens de Controle de despesas de obra e Apropriação de custo
            If ExisteNotaFiscalNoProcessoCxObra(1, empresa, obra, numeroProcesso, 0, 0) Then
                ' The site cash box check passes origin 1 and zeros for the remaining keys. Any
                ' document already linked there blocks the import.
                mensErro = "O caixa de obra do processo informado já possui um documento fiscal vinculado."
                Return mensErro
            End If

            'Valida se pode gravar, caso já tenha controle de movimentação lançado.
            reposParcProc = processoPagto.ConsultarDataPagamentoDoProcesso(empresa, obra, numeroProcesso, IIf(IsNothing(parcela), 0, parcela))

            ' Each payment date returned for the process and installment must pass
            ' ValidaFechamentoNotaFiscal for the logged user and company. The first failing date
            ' stops the loop, and its message is returned.
            Do While Not reposParcProc.EOF
                resultado = validacaoNotaFiscalEnt.ValidaFechamentoNotaFiscal(loginUsrLogado, empresa, reposParcProc.Fields("DataProc").Value, False, False, False)
                If Not resultado.Sucesso Then
                    Return resultado.Mensagem
                End If
                reposParcProc.MoveNext()
            Loop
            ' Reaching here means every check passed, so mensErro still holds the empty result of
            ' NumeroNFEstaValido.
            Return mensErro
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Sucesso True only when the import recordset has exactly as many columns as
    ''' CamposPlanilha.RetornaListaCampos lists and every listed name is among them.
    ''' </summary>
    Private Function ExisteColunasExcelNotafiscal(ByVal rsTabImpNotasFiscais As UAUADODB.Recordset) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim i As Integer
            Dim existeColuna As Boolean
            Dim listaCampos As List(Of String) = GerNotaFiscalEntrada.CamposPlanilha.RetornaListaCampos()

            resultado.Sucesso = True

            ' The counts are compared first. With equal counts, finding every listed name also
            ' means there are no extra columns; a list of 12 against a grid of 13 fails here
            ' before any name is compared.
            If rsTabImpNotasFiscais.Fields.Count = listaCampos.Count Then
                For Each item As String In listaCampos
                    existeColuna = False
                    For i = 0 To rsTabImpNotasFiscais.Fields.Count - 1
                        ' Both names are lowercased, so "Serie" matches "SERIE".
                        If rsTabImpNotasFiscais.Fields(i).Name.ToLower.Equals(item.ToLower) Then
                            existeColuna = True
                            Exit For
                        End If
                    Next
                    ' The outer loop keeps going after a miss, so when several columns are missing
                    ' the message names the last one in list order.
                    If Not existeColuna Then
                        resultado.Sucesso = False
                        resultado.Mensagem = "A coluna [" & item & "] não foi encontrada na tela de importação."
                    End If
                Next
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "A quantidade de colunas na tela de importação não está correta. A mesma deve ter " & listaCampos.Count & " colunas!"
            End If

            ' Assigning to the function name sets the return value, as a Return statement would.
            ExisteColunasExcelNotafiscal = resultado
        Catch
            Throw
        End Try
    End Function

#End Region

End Class
