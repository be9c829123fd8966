' Applies a partial edit to one payment process and one of its installments (parcela) inside a
' single transaction; request properties left as Nothing leave the field untouched. For most
' supplied fields the stored value is compared with the requested one and, when they differ, lock,
' permission and validation guards run before the value is written and saved through Alter. Each
' accepted change adds a before/after line to msgCmp, which is written out as a history comment
' once for process fields and again for installment fields. A failing guard rolls back and
' returns, an exception rolls back and rethrows, and reaching the end commits.
Imports System.ComponentModel.DataAnnotations
Imports System.Net.Http
Imports System.Text
Imports System.Web.Http
Imports System.Web.Http.Filters
Imports System.Web.Http.ModelBinding
Imports System.Web.Http.Routing
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUApi.Models.ProcessoPagamento
Imports UAUApi.Utils

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

#Region "AlterarProcesso"

        ''' <summary>
        ''' Receives a request in which each property is either Nothing (leave unchanged) or the
        ''' wanted value, plus the login used for every permission check and, upper-cased, as the
        ''' author of the history comments. The parcel is identified by Empresa, Obra, Numero and
        ''' Parcela.Numero. The result starts as success and is replaced by whatever
        ''' ResultadoExecucao each validator returns, so on a committed run the caller receives the
        ''' object from the last validator that ran, with any messages it carried.
        ''' </summary>
        Private Function AlterarProcessoPagamento(processo As ManutencaoProcessoRequest, usuario As String) As ResultadoExecucao
            ' Collects one before/after line per accepted change. It is written out as a
            ' process-level comment, cleared, refilled by the installment-level blocks and written
            ' out again at the end; when a block refuses after earlier blocks appended text, the
            ' early return skips both writes and that text is dropped.
            Dim msgCmp = New StringBuilder()
            Dim geralObra As New GerObras
            Dim repParc_Proc As New Parc_Proc
            Dim infoParc_Proc As New Parc_ProcInfo

            Dim msg As String = String.Empty
            Dim geralProcesso As New GerProcessoPagamento
            Dim geralFinanceiro As New GerFinanceiro
            ' Starts as success so that a request that changes nothing, or sends only values equal
            ' to the stored ones, commits an empty transaction and returns success without any
            ' message.
            Dim Retorno As New ResultadoExecucao With {.Sucesso = True}
            Dim repDados_Proc As New Dados_Proc
            Dim infoDados_Proc As New Dados_ProcInfo
            Dim repDadosProcParam As New DadosProcParam
            Dim repDadosProcParamInfo As New DadosProcParamInfo

            Dim rsConsulta As New ContasPagas
            Dim geralFornecedores As New GerFornecedores
            Dim repDepartamentos As New Departamentos

            Dim msgEmissao As String = String.Empty
            Dim mensagemErroCodigoBarra As String = String.Empty
            Dim codigoBarrasNotaImportada As String = String.Empty
            Dim repTributoVicProc As New TributoVincProc

            Dim geralDesembolso As New GerDesembolso
            Dim numDiasUteis As Byte
            Dim geralVencimento As GerTipoVencimento = New GerTipoVencimento
            Dim geralSiAprov As New GerSiAprov
            Dim apropriacaoDataPagamento As ApropriacaoDataPagamento

            ' Stays Nothing until the thread transaction is taken below; flagTransactionAberta
            ' records whether that happened, so neither the catch nor the final commit touches the
            ' transaction when the failure came from the initial reads.
            Dim transMgr As TransactionMgr = Nothing
            Dim geralValidacoes As New GerValidacoesProcessoPagamento
            Dim geralAnexo As New GerAnexo
            Dim textoHistorico As String = String.Empty
            Dim e_security_validadeAlteracoesProcesso As New ValidadePermissao
            Dim geralPermissoes As New GerPermissoes
            Dim RepObras As New Obras
            Dim geralConfiguracoesUau = New GerConfiguracoesUAU
            Dim rs As Recordset = New Recordset
            Dim geralCCorrenteUau = New GerCCorrente
            ' Bank as text, taken from the request or else from the stored parcel; a blank value
            ' refuses a forma de pagamento change and makes pagarApenasFichaCompensacao False in
            ' the barcode block.
            Dim bytBanco As String
            Dim pagarApenasFichaCompensacao As Boolean
            ' Defaults to False and is set only from PermiteBoletoVencido in the barcode block,
            ' where it is passed negated to ValidarCodigoBarras.
            Dim permissaoParalarBoletoVencido As Boolean
            Dim geralProcessoPagamento = New GerProcessoPagamento
            Dim flagTransactionAberta = False
            Try
                ' Empresa and the parcel number are cast to Short for the key; a value outside the
                ' Short range throws before the transaction exists, so the catch rethrows without
                ' a rollback. RowCount zero means no Parc_Proc row for this parcel.
                repParc_Proc.LoadByPrimaryKey(CType(processo.Empresa, Short), CType(processo.Parcela.Numero, Short), processo.Numero, processo.Obra)
                If repParc_Proc.RowCount = 0 Then

                    ' A missing Parc_Proc row may mean the parcel has already moved to paid
                    ' accounts. The confirmed paid-account rows of the process are searched for
                    ' the parcel number so the caller gets a specific message in that case and the
                    ' generic not-found message otherwise.
                    rsConsulta = geralProcesso.ConsultarContasPagas(processo.Empresa, processo.Obra, processo.Numero, GerProcessoPagamento.StatusContasPagas.Confirmado)
                    If rsConsulta.RowCount > 0 Then
                        ' Find searches forward from the first row of the view with a criterion
                        ' such as NumParc_Pag = 3 for parcel 3; landing on EOF means no row
                        ' matched.
                        rsConsulta.DefaultView.Find(" NumParc_Pag = " & CType(processo.Parcela.Numero, String), 0, SearchDirectionEnum.adSearchForward)
                        If rsConsulta.DefaultView.EOF = False Then
                            Retorno.AddMensagem("Parcela já se encontra em contas pagas.")
                            Retorno.Sucesso = False
                            Return Retorno
                        End If
                    End If

                    Retorno.AddMensagem("Parcela não encontrada. Verifique a empresa, obra, número do processo e número da parcela.")
                    Retorno.Sucesso = False
                    Return Retorno
                End If

                infoParc_Proc = repParc_Proc.GetInfoData()
                ' msgEmissao doubles as a lock flag and a message prefix: when the parcel is
                ' confirmed in payment emission, each later block that would change a field
                ' appends its own ending, so a supplier change yields the prefix followed by
                ' alterar o fornecedor. Most field blocks test it before writing.
                If repParc_Proc.ConfEmissao_Proc = 1 Then
                    msgEmissao = "A parcela já se encontra confirmada na emissão de pagamento. Não será permitido "
                End If

                ' Set only for a parcel that belongs to an emission group and whose emission type,
                ' upper-cased, is electronic debit; in this method it is consulted only by the
                ' supplier change. Both operands of And are evaluated, so TipoChq_Proc is
                ' upper-cased even when the group is empty.
                If Not String.IsNullOrEmpty(repParc_Proc.Grupo_Proc) And repParc_Proc.TipoChq_Proc.ToUpper = "DÉBITO ELETRÔNICO" Then
                    mensagemErroCodigoBarra = "Este item pertence há um grupo de emissão, por isso, não pode ser "
                End If

                ' Process header and parameter rows are loaded once. Throughout the method old
                ' values are read from the repository objects (repDados_Proc, repDadosProcParam,
                ' repParc_Proc) while new values are written into the matching Info objects, which
                ' are then handed to Alter.
                repDados_Proc = geralProcesso.ConsultarDadosProcPorChave(processo.Empresa, processo.Obra, processo.Numero)
                infoDados_Proc = repDados_Proc.GetInfoData()

                repDadosProcParam = geralProcesso.ConsultarDadosProcParamPorChave(processo.Empresa, processo.Obra, processo.Numero)
                repDadosProcParamInfo = repDadosProcParam.GetInfoData()

                ' Evaluated once, before the transaction; when True, changes to supplier,
                ' beneficiary, bank account and due date are refused with a message telling the
                ' user to take the title out of the risco sacado contract first.
                Dim parcelaComposicaoBTG = geralProcesso.ParcelaEnviadaRiscoSacadoBTG(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Numero)

                ' Everything written from here on belongs to one thread-bound transaction. The
                ' flag is raised before BeginTransaction, and each early return below calls
                ' RollbackTransaction first, so a refused request leaves no partial writes behind.
                transMgr = TransactionMgr.ThreadTransactionMgr
                flagTransactionAberta = True
                transMgr.BeginTransaction()

                ' Protocol change. The FIPROTOCOLORELADM permission is checked whenever a protocol
                ' is sent, even one equal to the stored value, and the new value is written
                ' without comparing it with the old. The sentinel -1 clears the column instead of
                ' storing a number.
                If Not IsNothing(processo.NumeroProtocolo) Then
                    ' The old protocol is read through IsInvalidOperationExceptionThrown: when
                    ' reading Protocolo_ProcPar raises InvalidOperationException, the history
                    ' shows an empty old value instead of the method failing.
                    Dim protocoloAntigo = If(IsInvalidOperationExceptionThrown(Function() repDadosProcParamInfo.Protocolo_ProcPar), "", CType(repDadosProcParamInfo.Protocolo_ProcPar, String))
                    e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIPROTOCOLORELADM", EnumPermissaoUAU.Alteracao)
                    If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                        Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                        Retorno.Sucesso = False
                        transMgr.RollbackTransaction()
                        Return Retorno
                    ElseIf processo.NumeroProtocolo = -1 Then
                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Protocolo do processo foi removido.", protocoloAntigo, ""))
                        repDadosProcParamInfo.SetColumnNull("Protocolo_ProcPar")
                        repDadosProcParam.Alter(repDadosProcParamInfo)

                    Else
                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Protocolo do processo foi alterado.", protocoloAntigo, processo.NumeroProtocolo))
                        repDadosProcParamInfo.Protocolo_ProcPar = processo.NumeroProtocolo
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' Supplier change. A requested code of 0 counts as no change, so the supplier
                ' cannot be cleared through this field. Guards run in this order: emission lock,
                ' emission-group lock, supplier lookup, risco sacado block, then the financial
                ' validator, which also receives the parcel's confirmation field Conf_Proc.
                If Not processo.CodigoFornecedor Is Nothing Then
                    Dim isAlteradoFornecedor = repDados_Proc.CodForn_Proc <> processo.CodigoFornecedor AndAlso processo.CodigoFornecedor <> 0
                    If isAlteradoFornecedor Then

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o fornecedor.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(mensagemErroCodigoBarra) Then
                            Retorno.AddMensagem($"{mensagemErroCodigoBarra}alterado o fornecedor.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        ' ConsultarFornecedorProcPagamento must return at least one row for the
                        ' company and code; zero rows covers unknown, inactive and unqualified
                        ' suppliers alike, as the message says.
                        If geralFornecedores.ConsultarFornecedorProcPagamento(processo.Empresa, processo.CodigoFornecedor).RowCount = 0 Then
                            Retorno.AddMensagem("Fornecedor não cadastrado, inativo ou não qualificado. Verifique")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If parcelaComposicaoBTG = True Then
                            Retorno.AddMensagem(" A alteração do fornecedor não é permitida para títulos em risco sacado. Para realizar a edição é necessário retirar o título do contrato de risco sacado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        ' From here Retorno is the validator's own object; on success it replaces
                        ' the initial result and later messages are added to it.
                        Retorno = geralFinanceiro.ValidarAlterarFornecedorManutencaoParcela(processo.Empresa, processo.Obra, processo.Numero, repParc_Proc.Conf_Proc, usuario, processo.Parcela.Numero)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Fornecedor do processo foi alterado.", infoDados_Proc.CodForn_Proc, processo.CodigoFornecedor))
                        infoDados_Proc.CodForn_Proc = processo.CodigoFornecedor
                        repDados_Proc.Alter(infoDados_Proc)

                    End If
                End If

                'alteração de beneficiário (Novo Benificiario de pagamento) do processo ou da parcela
                If (Not processo.CodigoNovoBeneficiario Is Nothing) Or (Not processo.Parcela.NovoBeneficiario Is Nothing) Then
                    ' Beneficiary change at process or parcel level. Both requested codes are
                    ' compared with the beneficiary stored on this parcel, and the block runs if
                    ' either differs. fornecedor takes the parcel-level code when it is nonzero
                    ' and otherwise the process-level one, e.g. parcel 0 and process 512 gives
                    ' 512.
                    Dim codigoBeneficiarioProcesso = MetodosGerais.Dbl(repParc_Proc.CodPesNovoBeneficiario_proc)
                    Dim isAlteradoBeneficiario = codigoBeneficiarioProcesso <> processo.CodigoNovoBeneficiario
                    Dim isAlteradoParcela = codigoBeneficiarioProcesso <> processo.Parcela.NovoBeneficiario
                    If isAlteradoBeneficiario Or isAlteradoParcela Then
                        Dim fornecedor As Integer = 0
                        fornecedor = If(MetodosGerais.Dbl(processo.Parcela.NovoBeneficiario) <> 0,
                                           MetodosGerais.Dbl(processo.Parcela.NovoBeneficiario),
                                            MetodosGerais.Dbl(processo.CodigoNovoBeneficiario))
                        ' Guard order for the beneficiary: emission lock, FIALTERABENEFICIARIO
                        ' permission, lookup of the beneficiary as a supplier (skipped when
                        ' fornecedor is 0 or less), internal processes refused, risco sacado
                        ' block.
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o beneficiário.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERABENEFICIARIO", EnumPermissaoUAU.Alteracao)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If (fornecedor > 0) AndAlso geralFornecedores.ConsultarFornecedorProcPagamento(processo.Empresa, fornecedor).RowCount = 0 Then
                            Retorno.AddMensagem("Beneficiário não cadastrado, inativo ou não qualificado. Verifique")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        ' Internal processes, marked by IntExt_Proc equal to I, refuse beneficiary
                        ' changes; the same test guards retroaction, interest, fine, bank,
                        ' convênio, category, accounting history texts and readjustment fields
                        ' below.
                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o beneficiário de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If parcelaComposicaoBTG = True Then
                            Retorno.AddMensagem(" A alteração do beneficiário não é permitida para títulos em risco sacado. Para realizar a edição é necessário retirar o título do contrato de risco sacado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If
                        ' A positive parcel-level code updates only this parcel row and logs its
                        ' number; otherwise a positive process-level code goes to all installments
                        ' to be paid through AtualizarNovoBeneficiarioTodasParcelas, and
                        ' chavesParcelasAlteradas is logged. When neither code is positive the
                        ' guards still run but nothing is written. These lines land in the
                        ' process-level comment, because msgCmp is first written out after the NFe
                        ' block.
                        If MetodosGerais.Dbl(processo.Parcela.NovoBeneficiario) > 0 Then
                            ' The stored beneficiary is concatenated with an empty string so the
                            ' history's old value is text; a fornecedor of 0 is logged as empty.
                            msgCmp.AppendLine(MontarComentarioAlteracaoProcesso($"O campo Novo Beneficiário foi alterado na parcela [{repParc_Proc.NumParc_Proc}]", repParc_Proc.CodPesNovoBeneficiario_proc & "", If(fornecedor = 0, "", CType(fornecedor, String))))
                            If fornecedor > 0 Then
                                infoParc_Proc.CodPesNovoBeneficiario_proc = fornecedor
                            Else
                                infoParc_Proc.SetColumnNull("CodPesNovoBeneficiario_proc")
                            End If

                            repParc_Proc.Alter(infoParc_Proc)
                        ElseIf MetodosGerais.Dbl(processo.CodigoNovoBeneficiario) > 0 Then
                            Dim chavesParcelasAlteradas = ""
                            Retorno = geralProcesso.AtualizarNovoBeneficiarioTodasParcelas(processo.Empresa, processo.Obra, processo.Numero, fornecedor, chavesParcelasAlteradas)
                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If
                            msgCmp.AppendLine("O campo Novo Beneficiário foi alterado para todas as parcelas a pagar." & vbCrLf & "Novo valor: `" & If(fornecedor = 0, "", fornecedor) & "`" & vbCrLf & "Parcela alterada: `" & chavesParcelasAlteradas & "`")
                        End If
                    End If
                End If

                ' Antecipado flag. Boolean.Parse needs the stored value's text to be True or
                ' False; anything else throws into the catch, which rolls back. Only a differing
                ' value reaches ValidarAlteracaoAntecipadoProc, which gets the Sim or Nao enum
                ' member and the process document type.
                If Not processo.Antecipado Is Nothing Then
                    Dim processoAntecipadoAtual = Boolean.Parse(repDadosProcParam.Adiantamento_ProcPar)
                    If processoAntecipadoAtual <> processo.Antecipado Then
                        Retorno = geralFinanceiro.ValidarAlteracaoAntecipadoProc(processo.Empresa, processo.Obra, processo.Numero, If(processo.Antecipado, GerFinanceiro.ProcAntecipado.Sim, GerFinanceiro.ProcAntecipado.Nao), repDados_Proc.TipoDoc_Proc, usuario)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' The stored flag is used directly as the If condition, so the old value
                        ' appears as Antecipado or Não Antecipado, the same labels as the new
                        ' value.
                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Antecipado do processo foi alterado.", If(repDadosProcParam.Adiantamento_ProcPar, "Antecipado", "Não Antecipado"), If(processo.Antecipado, "Antecipado", "Não Antecipado")))
                        repDadosProcParamInfo.Adiantamento_ProcPar = processo.Antecipado
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' Retroaction is compared as a number: the stored column goes through
                ' MetodosGerais.Dbl and the request is converted to Double. E.g. stored 3 and
                ' requested 3 skip the block, while requested 5 runs the emission-lock and
                ' internal-process guards before the parameter row is saved.
                If Not processo.Retroacao Is Nothing Then
                    'Alterar se campo for preenchido com 0 (zero) para retirar a retroação
                    Dim isAlteradoRetroacao = MetodosGerais.Dbl(repDadosProcParam.GetColumn("Retroagir_ProcPar")) <> CType(processo.Retroacao, Double)
                    If isAlteradoRetroacao Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo de retroação.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar a retroação de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Retroação do processo foi alterado.", MetodosGerais.Dbl(repDadosProcParam.GetColumn("Retroagir_ProcPar")), processo.Retroacao))
                        repDadosProcParamInfo.Retroagir_ProcPar = processo.Retroacao
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' Department change. The stored column is concatenated with an empty string so it
                ' compares as text with the request. An empty request clears the column and skips
                ' validation; a non-empty code must exist in Departamentos and must not have
                ' AtInat_Cad equal to 1. Example: stored D01 and requested empty text logs D01 to
                ' empty and nulls the column.
                If Not processo.CodigoDepartamento Is Nothing AndAlso repDadosProcParam.GetColumn("CodDepartamento_ProcPar") & "" <> processo.CodigoDepartamento Then

                    If Not String.IsNullOrEmpty(processo.CodigoDepartamento) Then
                        Call repDepartamentos.LoadByPrimaryKey(processo.CodigoDepartamento)
                        If repDepartamentos.RowCount = 0 Then
                            Retorno.AddMensagem($"O departamento <{processo.CodigoDepartamento}> não está cadastrado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        ElseIf repDepartamentos.AtInat_Cad = 1 Then
                            Retorno.AddMensagem($"O departamento <{processo.CodigoDepartamento}> está inativo.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If
                    End If

                    msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Departamento do processo foi alterado.", repDadosProcParam.GetColumn("CodDepartamento_ProcPar") & "", processo.CodigoDepartamento))
                    If String.IsNullOrEmpty(processo.CodigoDepartamento) Then
                        repDadosProcParamInfo.SetColumnNull("CodDepartamento_ProcPar")
                    Else
                        repDadosProcParamInfo.CodDepartamento_ProcPar = processo.CodigoDepartamento
                    End If
                    repDadosProcParam.Alter(repDadosProcParamInfo)
                End If

                ' Interest type. Only a differing value runs the emission-lock and
                ' internal-process guards. The history maps the value 1 to Juros Composto and any
                ' other value to Juros Simples; the request side is multiplied by 1 so it is
                ' compared as a number.
                If Not processo.TipoJuros Is Nothing Then
                    If repDadosProcParam.TipoJuro_ProcPar <> processo.TipoJuros Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o tipo de juros.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o tipo de juros de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Tipo de Juros do processo foi alterado.", If(repDadosProcParam.TipoJuro_ProcPar = 1, "Juros Composto", "Juros Simples"), If(processo.TipoJuros * 1 = 1, "Juros Composto", "Juros Simples")))
                        repDadosProcParamInfo.TipoJuro_ProcPar = processo.TipoJuros
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' Late-payment interest rate, compared as numbers after MetodosGerais.Dbl on the
                ' stored column. The history formats both sides with the pattern 0.00, so 2 is
                ' logged with two decimals and the current culture's separator.
                If Not processo.TaxaJurosAtraso Is Nothing Then
                    Dim isAlteradoTaxaJuros = MetodosGerais.Dbl(repDadosProcParam.GetColumn("PorcJuro_ProcPar")) <> processo.TaxaJurosAtraso
                    If isAlteradoTaxaJuros Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar a taxa de juros de atraso.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar a taxa de juros de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If


                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Taxa de Juros do processo foi alterado.", Format(MetodosGerais.Dbl(repDadosProcParam.GetColumn("PorcJuro_ProcPar")), "0.00"), Format(processo.TaxaJurosAtraso, "0.00")))
                        repDadosProcParamInfo.PorcJuro_ProcPar = processo.TaxaJurosAtraso
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' Late-payment fine rate, handled like the interest rate above: emission lock,
                ' internal-process block, two-decimal history, then the parameter row is saved.
                If Not processo.TaxaMultaAtraso Is Nothing Then
                    Dim isAlteradoTaxaMulta = MetodosGerais.Dbl(repDadosProcParam.GetColumn("PorcMulta_ProcPar")) <> processo.TaxaMultaAtraso
                    If isAlteradoTaxaMulta Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar a taxa de multa de atraso.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar a taxa de multa de atraso de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Taxa de Multa do processo foi alterado.", Format(MetodosGerais.Dbl(repDadosProcParam.GetColumn("PorcMulta_ProcPar")), "0.00"), Format(processo.TaxaMultaAtraso, "0.00")))
                        repDadosProcParamInfo.PorcMulta_ProcPar = processo.TaxaMultaAtraso
                        repDadosProcParam.Alter(repDadosProcParamInfo)
                    End If
                End If

                ' NFe key. It may change only while the NFe status is null, empty text or 1.
                ' Inside that window the emission lock, an antecipado process and an already
                ' linked fiscal document (DocFiscal_Proc) each refuse. The key is not compared
                ' with the stored one, so resending the same key is written and logged again.
                If Not processo.ChaveNfe Is Nothing Then
                    If (IsDBNull(repDadosProcParam.GetColumn("StatusNFe_ProcPar"))) Or (MetodosGerais.Dbl(repDadosProcParam.GetColumn("StatusNFe_ProcPar")) = 1) Or
                        (repDadosProcParam.GetColumn("StatusNFe_ProcPar").ToString = String.Empty) Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar a chave da NFe.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno

                        ElseIf (CBool(repDadosProcParam.Adiantamento_ProcPar) = True) Then
                            Retorno.AddMensagem("Não foi possível alterar a chave da NFe, pois o processo é antecipado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno

                        ElseIf Not String.IsNullOrEmpty(repParc_Proc.DocFiscal_Proc) Then
                            Retorno.AddMensagem("Não foi possível alterar a chave da NFe, pois o processo já possui nota fiscal vinculada.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno

                        Else

                            ' Saving a key sets StatusNFe_ProcPar back to 1 and nulls
                            ' ObservacaoErro_ProcPar, so any stored observation text is dropped
                            ' together with the old key.
                            msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo chave NFe do processo foi alterado.", repDadosProcParam.ChaveNFe_ProcPar, processo.ChaveNfe))
                            repDadosProcParamInfo.ChaveNFe_ProcPar = processo.ChaveNfe
                            repDadosProcParamInfo.StatusNFe_ProcPar = 1 'Nota fiscal pendende de geração.
                            repDadosProcParamInfo.SetColumnNull(repDadosProcParamInfo.ColumnNames.ObservacaoErro_ProcPar)
                            repDadosProcParam.Alter(repDadosProcParamInfo)
                        End If

                    Else
                        ' Reached when the stored NFe status holds any value other than 1 or empty
                        ' text.
                        Retorno.AddMensagem("Não foi possível alterar a chave da NFe, pois o status da NF deve estar pendente para geração.")
                        Retorno.Sucesso = False
                        transMgr.RollbackTransaction()
                        Return Retorno
                    End If
                End If

                ' Process-level history is written here, before the installment blocks. The
                ' comment is keyed by the upper-cased PROCESSO number-obra text, e.g. process 15
                ' of obra ab01 gives PROCESSO 15-AB01, and AtualizarVinculos then runs with that
                ' same key for the comment attachment type.
                If Not String.IsNullOrEmpty(msgCmp.ToString) Then
                    textoHistorico = String.Concat($"Campo(s) alterado(s) no processo: - Identificação: processo {processo.Numero}, Obra {processo.Obra}", vbNewLine, vbNewLine)
                    msg = $"PROCESSO {processo.Numero}-{processo.Obra}".ToUpper()
                    Call geralAnexo.InserirComentario(GerAnexo.TipoComentario.Processo, msg, String.Concat(textoHistorico, msgCmp.ToString), DateTime.Now, usuario.ToUpper, processo.Empresa)
                    Call geralAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, msg, processo.Empresa)
                End If

                ' Cleared so that the installment-level comment written at the end holds only
                ' installment changes.
                msgCmp.Clear()

                'alteração na prioridade
                If Not processo.Parcela.Prioridade Is Nothing Then
                    ' Priority. Refused while emission-locked or when StatusParc_proc is 1. Choose
                    ' is 1-based, so both values are shifted by one: 0 logs Nenhuma, 1 Baixa, 2
                    ' Média, 3 Alta. A value outside 0 to 3 makes Choose return Nothing, and that
                    ' side of the history is empty.
                    If repParc_Proc.PrioParc_Proc <> processo.Parcela.Prioridade Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo prioridade.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno

                        ElseIf repParc_Proc.StatusParc_proc = 1 Then
                            Retorno.AddMensagem("Prioridade não pode ser alterada quando parcela já estiver na emissão de pagamento.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Prioridade da parcela foi alterado.", Choose(repParc_Proc.PrioParc_Proc + 1, "Nenhuma", "Baixa", "Média", "Alta"), Choose(processo.Parcela.Prioridade + 1, "Nenhuma", "Baixa", "Média", "Alta")))
                        infoParc_Proc.PrioParc_Proc = processo.Parcela.Prioridade
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                If Not processo.Parcela.Provisionado Is Nothing Then
                    ' Provisioning. After the emission lock, ValidarAlteracaoTipoOperacaoProc
                    ' decides whether the parcel may take the requested value. Choose maps 0, 1
                    ' and 2 to Não Provisionado, Provisionado and Adiantamento for the history.
                    If repParc_Proc.ProvParc_Proc <> processo.Parcela.Provisionado Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo provisionado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.ValidarAlteracaoTipoOperacaoProc(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Numero, processo.Parcela.Provisionado, usuario)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Provisionamento da parcela foi alterado.", Choose(repParc_Proc.ProvParc_Proc + 1, "Não Provisionado", "Provisionado", "Adiantamento"), Choose(processo.Parcela.Provisionado + 1, "Não Provisionado", "Provisionado", "Adiantamento")))
                        infoParc_Proc.ProvParc_Proc = processo.Parcela.Provisionado
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Bank and account change. The block is entered only when Banco is sent, so a
                ' different Conta sent without Banco is not handled here. Guard order: FIANALISE
                ' permission, internal-process block, emission lock (adding one message for conta
                ' and one for banco as they differ), lookup by ConsultaConvenioProcesso for this
                ' user, cash-obra check when TipoDoc_Proc is 13, group check with the old bank,
                ' risco sacado block.
                If Not processo.Parcela.Banco Is Nothing Then
                    If (repParc_Proc.BanContParc_proc <> processo.Parcela.Banco) Or (repParc_Proc.Conta_Proc <> processo.Parcela.Conta) Then
                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", EnumPermissaoUAU.Alteracao)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o banco, a conta e o convênio de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            If repParc_Proc.Conta_Proc <> processo.Parcela.Conta Then
                                Retorno.AddMensagem($"{msgEmissao}alterar o campo conta.")
                            End If

                            If repParc_Proc.BanContParc_proc <> processo.Parcela.Banco Then
                                Retorno.AddMensagem($"{msgEmissao}alterar o campo banco.")
                            End If

                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        Else
                            ' The recordset rs from this lookup is used further down: its
                            ' Convenio_cnv column becomes the parcel's new convênio when it is
                            ' non-empty.
                            rs = repDados_Proc.LoadSqlRecordset(geralCCorrenteUau.ConsultaConvenioProcesso(processo.Empresa, usuario, processo.Parcela.Banco, processo.Parcela.Conta))
                            If rs.EOF Then
                                Retorno.AddMensagem("Os dados de banco/conta não foram encontrados.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If

                            If infoDados_Proc.TipoDoc_Proc = 13 Then
                                ' msg is added to the result when the check fails, and the refusal
                                ' rolls back like the other guards.
                                If Not geralFinanceiro.ValidarBancoContaCaixaObra(processo.Numero, processo.Empresa, processo.Obra, msg) Then
                                    Retorno.AddMensagem(msg)
                                    Retorno.Sucesso = False
                                    transMgr.RollbackTransaction()
                                    Return Retorno
                                End If
                            End If

                            ' VerificaGrupo receives the stored bank and the upper-case column
                            ' name; the same pattern, old value plus column name, is used before
                            ' each grouped field below is changed.
                            Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.BanContParc_proc, "BANCONTPARC_PROC")
                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If
                            If parcelaComposicaoBTG = True Then
                                Retorno.AddMensagem(" A alteração da conta bancária não é permitida para títulos em risco sacado. Para realizar a edição é necessário retirar o título do contrato de risco sacado.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If

                            ' A new bank recomputes the emission settings. Without a stored
                            ' barcode, RetornaConfigPgtoBanco is given the net amount ValorParc +
                            ' AcrescParc - DescParc, e.g. 1000 + 50 - 20 = 1030, and the three
                            ' variables passed to it are then used as the new settings; with a
                            ' barcode the emission type is kept as electronic debit.
                            If repParc_Proc.BanContParc_proc <> processo.Parcela.Banco Then
                                msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Banco da parcela foi alterado.", repParc_Proc.BanContParc_proc, processo.Parcela.Banco))
                                infoParc_Proc.BanContParc_proc = processo.Parcela.Banco
                                Dim tipochqCodBarra As String = String.Empty
                                Dim tipoPagCodBarra As String = String.Empty
                                Dim statusCodBarra As Integer
                                If String.IsNullOrEmpty(repParc_Proc.CodigoBarra_Proc) Then
                                    geralFinanceiro.RetornaConfigPgtoBanco(processo.Empresa, processo.Obra, processo.Parcela.Banco, processo.Numero, ((repParc_Proc.ValorParc_Proc + repParc_Proc.AcrescParc_Proc) - repParc_Proc.DescParc_Proc), tipochqCodBarra, tipoPagCodBarra, statusCodBarra, repParc_Proc.CodigoBarra_Proc)
                                Else
                                    tipochqCodBarra = "Débito Eletrônico"
                                End If

                                ' Any emission type other than electronic debit clears payment
                                ' type and boleto status. For electronic debit, a tax link
                                ' carrying a ChaveTributo_proc key is checked against the new
                                ' settings before anything is saved.
                                If tipochqCodBarra <> "Débito Eletrônico" Then
                                    tipoPagCodBarra = ""
                                    statusCodBarra = 0
                                Else
                                    repTributoVicProc = geralFinanceiro.ConsultarTributoVincProcPorParcela(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Numero)
                                    If repTributoVicProc.RowCount > 0 AndAlso repTributoVicProc.GetColumn("ChaveTributo_proc") & "" <> "" Then
                                        codigoBarrasNotaImportada = repTributoVicProc.GetColumn("ChaveTributo_proc") & ""
                                        ' Keeps the text after the first hyphen, e.g. ABC-7 gives
                                        ' 7; with no hyphen InStr returns 0 and the whole key is
                                        ' kept. The result is converted to Byte, so non-numeric
                                        ' text or a number above 255 throws into the catch.
                                        codigoBarrasNotaImportada = Mid(codigoBarrasNotaImportada, InStr(1, codigoBarrasNotaImportada, "-") + 1)

                                        infoParc_Proc.TipoChq_Proc = tipochqCodBarra
                                        infoParc_Proc.TipopagParc_proc = tipoPagCodBarra
                                        infoParc_Proc.StatusBoleto_Proc = statusCodBarra
                                        Retorno = geralFinanceiro.ValidaVinculoProcessoTributo(0, infoParc_Proc, CType(codigoBarrasNotaImportada, Byte))
                                        If Retorno.Sucesso = False Then
                                            transMgr.RollbackTransaction()
                                            Return Retorno
                                        End If
                                    End If
                                End If

                                ' Set again here so that both branches end with the computed
                                ' settings in the Info object.
                                infoParc_Proc.TipoChq_Proc = tipochqCodBarra
                                infoParc_Proc.TipopagParc_proc = tipoPagCodBarra
                                infoParc_Proc.StatusBoleto_Proc = statusCodBarra
                            End If
                            ' The account is logged and written on its own test, since either bank
                            ' or account may be the one that differs.
                            If repParc_Proc.Conta_Proc <> processo.Parcela.Conta Then
                                msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Conta da parcela foi alterado.", repParc_Proc.Conta_Proc, processo.Parcela.Conta))
                                infoParc_Proc.Conta_Proc = processo.Parcela.Conta
                            End If

                            ' The convênio found for the new bank and account replaces the
                            ' parcel's one and is logged whenever the lookup returned non-empty
                            ' text, even if it equals the stored value.
                            If Not String.IsNullOrEmpty(CType(rs.Fields("Convenio_cnv").Value, String)) Then
                                msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Convênio da parcela foi alterado.", repParc_Proc.ConvenioConta_Proc, CType(rs.Fields("Convenio_cnv").Value, String)))
                                infoParc_Proc.ConvenioConta_Proc = CType(rs.Fields("Convenio_cnv").Value, String)
                            End If
                            ' One Alter writes bank, account, convênio and emission settings
                            ' together; for TipoDoc_Proc 13 the cash-obra record is then updated
                            ' with the requested bank and account.
                            repParc_Proc.Alter(infoParc_Proc)
                            If infoDados_Proc.TipoDoc_Proc = 13 Then
                                geralFinanceiro.AtualizarBancoContaCaixaObra(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Banco, processo.Parcela.Conta)
                            End If
                        End If
                    End If
                End If

                ' Convênio change on its own. The guards mirror the bank block: FIANALISE,
                ' internal-process block, emission lock. Bank and account omitted from the request
                ' fall back to the stored parcel values, both for the lookup and for the cash-obra
                ' update, so the convênio is checked against the requested or stored pair.
                If Not processo.Parcela.Convenio Is Nothing Then
                    If repParc_Proc.ConvenioConta_Proc <> processo.Parcela.Convenio Then

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", EnumPermissaoUAU.Alteracao)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If


                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o banco, a conta e o convênio de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo convênio.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        rs = repDados_Proc.LoadSqlRecordset(geralCCorrenteUau.ConsultaConvenioProcesso(processo.Empresa, usuario, If(IsNothing(processo.Parcela.Banco), repParc_Proc.BanContParc_proc, processo.Parcela.Banco), If(IsNothing(processo.Parcela.Conta), repParc_Proc.Conta_Proc, processo.Parcela.Conta), processo.Parcela.Convenio))
                        If rs.EOF Then
                            Retorno.AddMensagem("Os dados de banco/conta/convênio não foram encontrados.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.TipoDoc_Proc = 13 Then
                            msg = String.Empty
                            If Not geralFinanceiro.ValidarBancoContaCaixaObra(processo.Numero, processo.Empresa, processo.Obra, msg) Then
                                Retorno.AddMensagem(msg)
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.BanContParc_proc, "BANCONTPARC_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Convênio da parcela foi alterado.", repParc_Proc.ConvenioConta_Proc, processo.Parcela.Convenio))
                        infoParc_Proc.ConvenioConta_Proc = processo.Parcela.Convenio
                        repParc_Proc.Alter(infoParc_Proc)

                        If infoDados_Proc.TipoDoc_Proc = 13 Then
                            geralFinanceiro.AtualizarBancoContaCaixaObra(processo.Empresa, processo.Obra, processo.Numero, If(IsNothing(processo.Parcela.Banco), repParc_Proc.BanContParc_proc, processo.Parcela.Banco), If(IsNothing(processo.Parcela.Conta), repParc_Proc.Conta_Proc, processo.Parcela.Conta))
                        End If
                    End If
                End If

                'Se informou, deverá alterar o dados.
                If Not String.IsNullOrEmpty(processo.Parcela.TipoEmissao) Then
                    ' Emission type. Guard order: group check with the stored type, FICHEQUE
                    ' permission with type 16, a case-insensitive match against the list from
                    ' PreencherTipoEmissao for this company and user, then the group check again.
                    ' Sucesso is set False before the loop so it turns True only on a match; e.g.
                    ' débito c/c matches an entry spelled Débito C/C.
                    If repParc_Proc.TipoChq_Proc <> processo.Parcela.TipoEmissao Then
                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.TipoChq_Proc, "TIPOCHQ_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FICHEQUE", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno.Sucesso = False
                        Dim listTipoEmissao As List(Of String) = geralFinanceiro.PreencherTipoEmissao(processo.Empresa, usuario, True).ToList()
                        For Each item In listTipoEmissao
                            If item.ToUpper = processo.Parcela.TipoEmissao.ToUpper Then Retorno.Sucesso = True
                        Next

                        If Retorno.Sucesso = False Then
                            Retorno.AddMensagem("Tipo de emissão inválido.")
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.TipoChq_Proc, "TIPOCHQ_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' The tax link is read once here and used by both branches below.
                        repTributoVicProc = geralFinanceiro.ConsultarTributoVincProcPorParcela(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Numero)

                        ' The history lines that follow name forma de pagamento, tipo de
                        ' pagamento, código de barras and pix copia e cola as emptied, closed by a
                        ' line of 40 hyphens built with PadLeft.
                        msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Tipo Emissão da parcela foi alterado.", infoParc_Proc.TipoChq_Proc, processo.Parcela.TipoEmissao, False))
                        msgCmp.AppendLine("A alteração do tipo de emissão modificou os seguintes campos.")
                        msgCmp.AppendLine($"Forma de pagamento = ''")
                        msgCmp.AppendLine($"Tipo de pagamento = ''")
                        msgCmp.AppendLine($"{"Código de barras = "}''")
                        msgCmp.AppendLine($"Pix copia e cola = ''")
                        msgCmp.AppendLine("".ToString().PadLeft(40, "-"))

                        infoParc_Proc.TipoChq_Proc = processo.Parcela.TipoEmissao

                        ' Leaving electronic debit: for TipoDoc_Proc 18,
                        ' ValidarStatusProcessoTipoFolha with mode 0 refuses when it succeeds; a
                        ' parcel with a tax key may only move to DÉBITO C/C or CHEQUE AVULSO. Then
                        ' barcode, payment type, boleto status and pix text are nulled; the forma
                        ' and tipo de pagamento blocks below accept changes only under electronic
                        ' debit.
                        If processo.Parcela.TipoEmissao.ToUpper <> UCase("DÉBITO ELETRÔNICO") Then

                            If infoDados_Proc.TipoDoc_Proc = 18 Then
                                If geralFinanceiro.ValidarStatusProcessoTipoFolha(processo.Empresa, processo.Obra, processo.Numero, 0).Sucesso = True Then
                                    Retorno.Sucesso = False
                                    Retorno.AddMensagem("Processos de pagamento de folha (18) que estão agrupados para pagamento (Status 4 - Gerar arquivo), só podem ser configurados como Débito Eletrônico.")
                                    transMgr.RollbackTransaction()
                                    Return Retorno
                                End If
                            End If

                            If repTributoVicProc.RowCount > 0 AndAlso repTributoVicProc.GetColumn("ChaveTributo_proc") & "" <> "" AndAlso processo.Parcela.TipoEmissao.ToUpper <> "DÉBITO C/C" And processo.Parcela.TipoEmissao.ToUpper <> "CHEQUE AVULSO" Then
                                Retorno.AddMensagem("Não é possível vincular com tipo de emissão igual a borderô.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If

                            infoParc_Proc.SetColumnNull("CodigoBarra_Proc")
                            infoParc_Proc.SetColumnNull("TipopagParc_proc")
                            infoParc_Proc.SetColumnNull("StatusBoleto_Proc")
                            infoParc_Proc.SetColumnNull("PixCopiaCola_Proc")

                        Else

                            ' Moving to electronic debit: for TipoDoc_Proc 18 the same status
                            ' check runs with mode 1, and an existing tax key is checked against
                            ' the Info object, which already holds the new type.
                            If infoDados_Proc.TipoDoc_Proc = 18 Then
                                If geralFinanceiro.ValidarStatusProcessoTipoFolha(processo.Empresa, processo.Obra, processo.Numero, 1).Sucesso = True Then
                                    Retorno.Sucesso = False
                                    Retorno.AddMensagem("Processos de pagamento de folha (18), onde o arquivo foi gerado na tela de 'Gerar arquivo pagamento folha', não podem ser configurados como Débito Eletrônico." + vbCrLf + vbCrLf + "* Esse tipo de processo já está pago (2 - Confirmado).Logo, configurar como Débito em C/C, para enviar para contas pagas.")
                                    transMgr.RollbackTransaction()

                                    Return Retorno
                                End If
                            End If

                            If repTributoVicProc.RowCount > 0 AndAlso repTributoVicProc.GetColumn("ChaveTributo_proc") & "" <> "" Then
                                codigoBarrasNotaImportada = repTributoVicProc.GetColumn("ChaveTributo_proc") & ""
                                codigoBarrasNotaImportada = Mid(codigoBarrasNotaImportada, InStr(1, codigoBarrasNotaImportada, "-") + 1)
                                Retorno = geralFinanceiro.ValidaVinculoProcessoTributo(0, infoParc_Proc, CType(codigoBarrasNotaImportada, Byte))

                                If Retorno.Sucesso = False Then
                                    transMgr.RollbackTransaction()
                                    Return Retorno
                                End If
                            End If
                        End If

                        ' One save for the new type and any nulled payment columns.
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                If Not processo.Parcela.DataVencimento Is Nothing Then
                    ' Due date. After the date text is normalized to day/month/four-digit year
                    ' (parsed with the current culture), the guards run: emission lock,
                    ' ValidarAlteracaoDataVencParcela with the confirmation field, group check
                    ' with the old date, risco sacado block.
                    If repParc_Proc.DtVencParc_Proc <> CType(processo.Parcela.DataVencimento, Date) Then
                        ' Bug UHP8HC a API PUT ManutencaoProcesso estava gerando erro para o caso de NaoHaAnalise
                        ' Repara aqui o tipo de dado nessa alteração.
                        processo.Parcela.DataVencimento = Date.Parse(CType(processo.Parcela.DataVencimento, String)).ToString("dd/MM/yyyy")

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo data de vencimento.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.ValidarAlteracaoDataVencParcela(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.DataVencimento, repParc_Proc.Conf_Proc, usuario)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.DtVencParc_Proc, "DTVENCPARC_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If parcelaComposicaoBTG = True Then
                            Retorno.AddMensagem(" A alteração da data de vencimento não é permitida para títulos em risco sacado. Para realizar a edição é necessário retirar o título do contrato de risco sacado.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        ' Order matters here: the history and InserirVencimentoParcela both take
                        ' the old DtVencParc_Proc from the repository object, and the financial
                        ' transaction date is updated before the new date is put into the Info
                        ' object and saved.
                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo Data de Vencimento da parcela foi alterado.", repParc_Proc.DtVencParc_Proc, processo.Parcela.DataVencimento, True))

                        Call geralFinanceiro.InserirVencimentoParcela(processo.Empresa, processo.Obra, processo.Numero, repParc_Proc.NumParc_Proc, repParc_Proc.DtVencParc_Proc, usuario)
                        Call geralFinanceiro.AtualizarDtVencimentoTransacaoFinanceira(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.DataVencimento)

                        infoParc_Proc.DtVencParc_Proc = processo.Parcela.DataVencimento
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                If Not processo.Parcela.DataProrrogacao Is Nothing Then
                    ' Prorrogação date. FIALTERADTPRORROG is checked first, then the normalized
                    ' date is validated, then RetornaDataUtil moves it to a working day using the
                    ' obra's ValidaFeriado_Obr plus one as its count.
                    If repParc_Proc.DtPagParc_Proc <> CType(processo.Parcela.DataProrrogacao, Date) Then
                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERADTPRORROG", EnumPermissaoUAU.Alteracao)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        processo.Parcela.DataProrrogacao = Date.Parse(CType(processo.Parcela.DataProrrogacao, String)).ToString("dd/MM/yyyy")
                        Retorno = geralFinanceiro.ValidarAlteracaoDataProrrogacaoParcela(processo.Empresa, processo.Obra, processo.Numero, repParc_Proc.NumParc_Proc, processo.Parcela.DataProrrogacao, usuario)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' Example: a ValidaFeriado_Obr of 0 gives a count of 1 and a value of 1
                        ' gives 2; the count goes to RetornaDataUtil with the company and obra.
                        numDiasUteis = geralObra.ConsultarObraChave(processo.Empresa, processo.Obra).ValidaFeriado_Obr + 1
                        processo.Parcela.DataProrrogacao = geralVencimento.RetornaDataUtil(processo.Parcela.DataProrrogacao, numDiasUteis, processo.Empresa, processo.Obra)
                        ' Only a change of month or year, compared as MM/yyyy text, triggers the
                        ' obra disbursement check. Moving within the same month skips it; moving
                        ' to the next month calls VerificarDesembolsoObra for that month with the
                        ' parcel value.
                        If Date.Parse(repParc_Proc.DtPagParc_Proc).ToString("MM/yyyy") <> Date.Parse(processo.Parcela.DataProrrogacao).ToString("MM/yyyy") Then
                            Retorno = geralDesembolso.VerificarDesembolsoObra(processo.Empresa, processo.Obra, Date.Parse(processo.Parcela.DataProrrogacao).ToString("MM/yyyy"), repParc_Proc.ValorParc_Proc)
                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If
                        End If
                        ' After the group check the new date goes into the Info object and to
                        ' AtualizacoesDataProrrogacaoParcela; the parcel row itself is saved only
                        ' after the cost-allocation steps below succeed.
                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.DtPagParc_Proc, "DTPAGPARC_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        infoParc_Proc.DtPagParc_Proc = processo.Parcela.DataProrrogacao
                        geralFinanceiro.AtualizacoesDataProrrogacaoParcela(processo.Empresa, processo.Obra, processo.Numero, repParc_Proc.NumParc_Proc, processo.Parcela.DataProrrogacao, repDados_Proc.TipoDoc_Proc, usuario)


                        ' Somente se tiver custo apropriado para data de pagamento.
                        If geralSiAprov.ValidarSaidaApropriacaoPorDataPagamento(processo.Empresa, processo.Obra, processo.Numero) Then

                            ' AjustarCustoApropiacaoDtPgto receives the old and the adjusted new
                            ' payment date, the parcel value, the currency text R$ and a flag
                            ' telling whether TipoDoc_Proc equals 3; the same flag is set on
                            ' ApropriacaoDataPagamento before
                            ' AtualizarAcrescDescApropDataPagamento runs.
                            Retorno = geralSiAprov.AjustarCustoApropiacaoDtPgto(processo.Empresa, processo.Obra, repParc_Proc.DtPagParc_Proc, processo.Parcela.DataProrrogacao, repDados_Proc.TipoDoc_Proc = 3, processo.Numero, repParc_Proc.NumParc_Proc, repParc_Proc.ValorParc_Proc, "R$", usuario)
                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If

                            apropriacaoDataPagamento = New ApropriacaoDataPagamento

                            apropriacaoDataPagamento.ProcessoVinculado = (repDados_Proc.TipoDoc_Proc = 3)
                            apropriacaoDataPagamento.AtualizarAcrescDescApropDataPagamento(processo.Empresa, processo.Obra, processo.Numero, "R$", usuario)
                        End If

                        ' The logged new date is the working-day date from RetornaDataUtil, not
                        ' the raw request value.
                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo Data de Prorrogação da parcela foi alterado.", repParc_Proc.DtPagParc_Proc, processo.Parcela.DataProrrogacao, True))

                        repParc_Proc.Alter(infoParc_Proc)

                    End If
                End If

                ' Forma de pagamento. FIALTERAPAGEMISSAO is checked whenever the field is sent,
                ' even if unchanged. A change then needs no emission group, no emission lock, a
                ' non-blank bank and electronic debit as the emission type, and for TipoDoc_Proc
                ' 18 it needs ValidarStatusProcessoTipoFolha with mode 2 not to succeed.
                If Not IsNothing(processo.Parcela.FormaPagamento) Then
                    e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERAPAGEMISSAO", 16)
                    If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                        Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                        Retorno.Sucesso = False
                        transMgr.RollbackTransaction()

                        Return Retorno
                    End If

                    If repParc_Proc.TipopagParc_proc <> processo.Parcela.FormaPagamento Then


                        If repParc_Proc.Grupo_Proc <> "" Then
                            Retorno.Mensagem = "O processo pertence há um grupo de emissão, por isso, não pode alterar a campo forma de pagamento."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo forma de pagamento.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' Requested bank and emission type win over the stored ones. Example: type
                        ' not sent and stored Débito Eletrônico passes the type test, while a sent
                        ' type of Cheque Avulso refuses even if the stored one is electronic
                        ' debit.
                        bytBanco = If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco.ToString, repParc_Proc.BanContParc_proc.ToString) & ""
                        If Len(Trim(bytBanco)) = 0 Or If(Not IsNothing(processo.Parcela.TipoEmissao), Trim(processo.Parcela.TipoEmissao).ToUpper, repParc_Proc.TipoChq_Proc.ToUpper) <> UCase("Débito Eletrônico") Then
                            Retorno.Mensagem = "A forma de pagamento não pode ser alterada porque o banco está com valor 0 ou o tipo de emissão " & "está diferente de 'Débito Eletrônico'."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        ElseIf infoDados_Proc.TipoDoc_Proc = 18 Then
                            If geralFinanceiro.ValidarStatusProcessoTipoFolha(processo.Empresa, processo.Obra, processo.Numero, 2).Sucesso = True Then
                                Retorno.Sucesso = False
                                Retorno.AddMensagem("A forma de pagamento já foi preenchida nos dados do funcionário, configuradas no agrupamento de processos do folha (4 - Gerar arquivo)." + vbCrLf + vbCrLf + "* Tela de gerar processo pgto folha - Menu Financeiro.")
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If

                        End If

                        ' Obsolete payment forms are rejected first, then ValidarFormaPagamento
                        ' checks the code against the Info object, then the group check runs with
                        ' the stored form.
                        Dim erroFormaPagamento As String = geralProcessoPagamento.ValidaFormaPagamentoObsoleta(processo.Parcela.FormaPagamento)

                        If erroFormaPagamento <> "" Then
                            Retorno.Sucesso = False
                            Retorno.Mensagem = erroFormaPagamento
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.ValidarFormaPagamento(infoParc_Proc, processo.Parcela.FormaPagamento)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.TipopagParc_proc, "TIPOPAGPARC_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo forma de pagamento da parcela foi alterado.", repParc_Proc.TipopagParc_proc, processo.Parcela.FormaPagamento))
                        infoParc_Proc.TipopagParc_proc = processo.Parcela.FormaPagamento
                        ' When the request brings no barcode, a stored barcode is kept only for
                        ' forms 30 and 31, and when it brings no pix text, a stored one is kept
                        ' only for form 47; otherwise they are nulled. Boleto status is nulled on
                        ' each form change, and the tipo de pagamento block below may then write a
                        ' new one.
                        If Not String.IsNullOrEmpty(repParc_Proc.CodigoBarra_Proc) And String.IsNullOrEmpty(processo.Parcela.CodigoDeBarras) Then
                            Select Case processo.Parcela.FormaPagamento
                                Case "30", "31"
                                Case Else
                                    infoParc_Proc.SetColumnNull("CodigoBarra_Proc")
                            End Select
                        End If
                        If Not String.IsNullOrEmpty(repParc_Proc.PixCopiaCola_Proc) And String.IsNullOrEmpty(processo.Parcela.PixCopiaCola) Then
                            If processo.Parcela.FormaPagamento <> "47" Then
                                infoParc_Proc.SetColumnNull("PixCopiaCola_Proc")
                            End If
                        End If

                        infoParc_Proc.SetColumnNull("StatusBoleto_Proc")
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                If Not IsNothing(processo.Parcela.TipoPagamento) Then
                    ' Tipo de pagamento, compared as text with the stored boleto status. Requested
                    ' bank, emission type and forma each fall back to stored values; a blank bank,
                    ' a type other than electronic debit or a blank forma refuses. Then
                    ' ValidarTipoPagamento, the group check with the old status, and the write.
                    If repParc_Proc.StatusBoleto_Proc.ToString <> processo.Parcela.TipoPagamento Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo tipo de pagamento.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If
                        Dim bancoTipoPagameto = If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco?.ToString, repParc_Proc.BanContParc_proc & "") & ""
                        Dim tipoEmissaoTipoPagameto = If(IsNothing(processo.Parcela.TipoEmissao),
                                                         Trim(repParc_Proc.TipoChq_Proc).ToUpper,
                                                         Trim(processo.Parcela.TipoEmissao).ToUpper)
                        Dim formaPagamento = (If(Not IsNothing(processo.Parcela.FormaPagamento), processo.Parcela.FormaPagamento, repParc_Proc.TipopagParc_proc) & "")
                        If Len(Trim(bancoTipoPagameto)) = 0 Or tipoEmissaoTipoPagameto <> UCase("Débito Eletrônico") Or formaPagamento = "" Then
                            Retorno.Mensagem = "O tipo de pagamento não pode ser alterado porque o banco está com valor 0 ou o tipo de emissão " & "está diferente de 'Débito Eletrônico' ou a forma de pagamento não está preenchida."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno

                        End If

                        Retorno = geralFinanceiro.ValidarTipoPagamento(infoParc_Proc, processo.Parcela.TipoPagamento)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If
                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.StatusBoleto_Proc, "STATUSBOLETO_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo tipo de pagamento da parcela foi alterado.", repParc_Proc.StatusBoleto_Proc, processo.Parcela.TipoPagamento))
                        infoParc_Proc.StatusBoleto_Proc = processo.Parcela.TipoPagamento
                        repParc_Proc.Alter(infoParc_Proc)

                    End If

                End If

                ' Nominal. Refused for grouped parcels and under the emission lock. FIALTERAFORN
                ' is accepted with Homologar permission or, failing that, with Alteracao, and only
                ' the second check's message is returned. A Conf_Proc longer than two characters
                ' also refuses: a three-letter value blocks, while an empty or null one passes.
                If Not processo.Parcela.Nominal Is Nothing Then
                    If repParc_Proc.ChqNome_Proc <> processo.Parcela.Nominal Then
                        If repParc_Proc.Grupo_Proc <> "" Then
                            Retorno.Mensagem = "O processo pertence há um grupo de emissão, por isso, Não pode alterar a campo nominal."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo nominal.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno

                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERAFORN", Constantes.decTipoPermissao.Homologar)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERAFORN", EnumPermissaoUAU.Alteracao)
                            If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                                Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If
                        End If

                        If Len(infoParc_Proc.Conf_Proc & "") > 2 Then
                            Retorno.AddMensagem("Para alterar o Nominal, a confirmação D, V ou Q deverá ser retirada.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo nominal da parcela foi alterado.", repParc_Proc.ChqNome_Proc, processo.Parcela.Nominal))
                        infoParc_Proc.ChqNome_Proc = processo.Parcela.Nominal
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Barcode. FIALTERAPAGEMISSAO is checked whenever the field is sent.
                ' pagarApenasFichaCompensacao is True only for a parcel with no emission group and
                ' a non-blank bank.
                If Not IsNothing(processo.Parcela.CodigoDeBarras) Then
                    e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERAPAGEMISSAO", 16)
                    If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                        Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                        Retorno.Sucesso = False
                        transMgr.RollbackTransaction()

                        Return Retorno
                    ElseIf repParc_Proc.CodigoBarra_Proc <> processo.Parcela.CodigoDeBarras Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo código de barras.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        pagarApenasFichaCompensacao = Trim(repParc_Proc.Grupo_Proc & "") = ""
                        bytBanco = If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco.ToString, repParc_Proc.BanContParc_proc) & ""
                        pagarApenasFichaCompensacao = pagarApenasFichaCompensacao And Trim(bytBanco) <> ""

                        ' ValidaDadosPagamentoParaAceitarCodigoDeBarras and PermiteCodigoBarras
                        ' see the effective bank, account, emission type, form and payment type,
                        ' taken from the request when sent and from the parcel otherwise;
                        ' PermiteCodigoBarras also gets the parcel value.
                        Retorno = ValidaDadosPagamentoParaAceitarCodigoDeBarras(If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco, repParc_Proc.BanContParc_proc).ToString, If(Not IsNothing(processo.Parcela.Conta), processo.Parcela.Conta, repParc_Proc.Conta_Proc), If(Not IsNothing(processo.Parcela.TipoEmissao), processo.Parcela.TipoEmissao, repParc_Proc.TipoChq_Proc), If(Not IsNothing(processo.Parcela.FormaPagamento), processo.Parcela.FormaPagamento, repParc_Proc.TipopagParc_proc), If(Not IsNothing(processo.Parcela.TipoPagamento), processo.Parcela.TipoPagamento, repParc_Proc.StatusBoleto_Proc))
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        ' OGK-193
                        Retorno = geralFinanceiro.PermiteCodigoBarras(If(Not IsNothing(processo.Parcela.TipoEmissao), processo.Parcela.TipoEmissao, repParc_Proc.TipoChq_Proc), If(Not IsNothing(processo.Parcela.FormaPagamento), processo.Parcela.FormaPagamento, repParc_Proc.TipopagParc_proc), If(Not IsNothing(processo.Parcela.TipoPagamento), processo.Parcela.TipoPagamento, repParc_Proc.StatusBoleto_Proc), pagarApenasFichaCompensacao, processo.Empresa, processo.Obra, If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco, repParc_Proc.BanContParc_proc), processo.Numero, repParc_Proc.ValorParc_Proc)
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.CodigoBarra_Proc, "CODIGOBARRA_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' Unless PermiteBoletoVencido is True, the last argument of
                        ' ValidarCodigoBarras is True. The barcode validation is skipped when the
                        ' obra lookup returns no row.
                        If Not IsNothing(processo.PermiteBoletoVencido) Then permissaoParalarBoletoVencido = processo.PermiteBoletoVencido

                        RepObras = geralObra.ConsultarObraChave(processo.Empresa, processo.Obra)
                        If Not RepObras.DefaultView.EOF Then
                            Retorno = geralFinanceiro.ValidarCodigoBarras(processo.Parcela.CodigoDeBarras, If(Not IsNothing(processo.Parcela.FormaPagamento), processo.Parcela.FormaPagamento, repParc_Proc.TipopagParc_proc), repParc_Proc.DtPagParc_Proc, RepObras.ValidaFeriado_Obr, processo.Empresa, processo.Obra, processo.Numero, True, False, Not permissaoParalarBoletoVencido)
                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If
                        End If

                        ' Written only after every validator above has accepted the combination.
                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo código de barras da parcela foi alterado.", repParc_Proc.CodigoBarra_Proc, processo.Parcela.CodigoDeBarras))
                        infoParc_Proc.CodigoBarra_Proc = processo.Parcela.CodigoDeBarras
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Pix copia e cola follows the barcode pattern: permission whenever the field is
                ' sent, then, on a change, the emission lock, the payment-data validator and the
                ' group check with the stored text.
                If Not IsNothing(processo.Parcela.PixCopiaCola) Then
                    e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIALTERAPAGEMISSAO", 16)
                    If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                        Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                        Retorno.Sucesso = False
                        transMgr.RollbackTransaction()

                        Return Retorno
                    ElseIf repParc_Proc.PixCopiaCola_Proc <> processo.Parcela.PixCopiaCola Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo pix copia e cola.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' Each payment field falls back to the stored value when the request
                        ' omits it.
                        Retorno = ValidaDadosPagamentoParaAceitarPixCopiaCola(If(Not IsNothing(processo.Parcela.Banco), processo.Parcela.Banco, repParc_Proc.BanContParc_proc), If(Not IsNothing(processo.Parcela.Conta), processo.Parcela.Conta, repParc_Proc.Conta_Proc), If(Not IsNothing(processo.Parcela.TipoEmissao), processo.Parcela.TipoEmissao, repParc_Proc.TipoChq_Proc), If(Not IsNothing(processo.Parcela.FormaPagamento), processo.Parcela.FormaPagamento, repParc_Proc.TipopagParc_proc), If(Not IsNothing(processo.Parcela.TipoPagamento), processo.Parcela.TipoPagamento, repParc_Proc.StatusBoleto_Proc))
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.PixCopiaCola_Proc, "PIXCOPIACOLA_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo Pix copia e cola da parcela foi alterado.", repParc_Proc.PixCopiaCola_Proc, processo.Parcela.PixCopiaCola))
                        infoParc_Proc.PixCopiaCola_Proc = processo.Parcela.PixCopiaCola
                        repParc_Proc.Alter(infoParc_Proc)

                    End If
                End If


                ' Payment observation: emission lock first, then FIANALISE with type 16, then the
                ' write.
                If Not IsNothing(processo.Parcela.ObservacaoPagamento) Then
                    If repParc_Proc.ObsPag_Proc <> processo.Parcela.ObservacaoPagamento Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo observação de pagamento.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo observação do pagamento da parcela foi alterado.", repParc_Proc.ObsPag_Proc, processo.Parcela.ObservacaoPagamento))
                        infoParc_Proc.ObsPag_Proc = processo.Parcela.ObservacaoPagamento
                        repParc_Proc.Alter(infoParc_Proc)

                    End If
                End If
                ' Delivery observation, same guards as the payment observation. The comparison
                ' reads s_ObsEntreg_Proc while the history's old value reads ObsEntreg_Proc.
                If Not IsNothing(processo.Parcela.ObservacaoEntrega) Then

                    If repParc_Proc.s_ObsEntreg_Proc <> processo.Parcela.ObservacaoEntrega Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo observação de entrega.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo observação de entrega da parcela foi alterado.", repParc_Proc.ObsEntreg_Proc, processo.Parcela.ObservacaoEntrega))
                        infoParc_Proc.ObsEntreg_Proc = processo.Parcela.ObservacaoEntrega
                        repParc_Proc.Alter(infoParc_Proc)

                    End If
                End If

                ' Obra fiscal needs both FIANALISE and CLOBRASFISC, and BuscarObraFiscal must find
                ' the obra for this company and user before the group check and the write.
                If Not IsNothing(processo.Parcela.ObraFiscal) Then
                    If repParc_Proc.ObraFisc_Proc <> processo.Parcela.ObraFiscal Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo obra fiscal.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "CLOBRASFISC", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        RepObras = geralObra.BuscarObraFiscal(processo.Empresa, processo.Parcela.ObraFiscal, usuario)
                        If RepObras.DefaultView.EOF Then
                            Retorno.Mensagem = "A obra fiscal informada não está cadastrada."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.ObraFisc_Proc, "OBRAFISC_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo obra fiscal da parcela foi alterado.", repParc_Proc.ObraFisc_Proc, processo.Parcela.ObraFiscal))
                        infoParc_Proc.ObraFisc_Proc = processo.Parcela.ObraFiscal
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Financial-movement category. Grouped parcels and the emission lock refuse first,
                ' then FIANALISE, the category code validator and the internal-process block. The
                ' new category goes to the financial transaction, and for TipoDoc_Proc 13 to the
                ' cash-obra record, before the parcel row is saved.
                If Not IsNothing(processo.Parcela.CategoriaMovFinanceira) Then
                    If repParc_Proc.CategMovFin_Proc <> processo.Parcela.CategoriaMovFinanceira Then
                        If repParc_Proc.Grupo_Proc <> "" Then
                            Retorno.Mensagem = "Não é possível inserir categoria de movimentação financeira em processo que possua Grupo."
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo categoria de movimentação financeira.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno

                        End If

                        e_security_validadeAlteracoesProcesso = geralPermissoes.UsuarioPossuiPermissao(usuario, "FIANALISE", 16)
                        If Not e_security_validadeAlteracoesProcesso.TemPermissao Then
                            Retorno.AddMensagem(e_security_validadeAlteracoesProcesso.MensValidacao)
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        ' A failing code check returns the validator's own messages.
                        Retorno = geralValidacoes.ValidarCodigoMovimentacaoFinanceira(processo.Parcela.CategoriaMovFinanceira)
                        If Retorno.Sucesso = False Then
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterara categoria de movimentação financeira de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If
                        Retorno = geralFinanceiro.VerificaGrupo(repParc_Proc.Empresa_proc, repParc_Proc.Obra_Proc, repParc_Proc.Num_Proc, repParc_Proc.NumParc_Proc, repParc_Proc.CategMovFin_Proc, "CATEGMOVFIN_PROC")
                        If Retorno.Sucesso = False Then
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo categoria de movimentação financeira da parcela foi alterado.", repParc_Proc.CategMovFin_Proc, processo.Parcela.CategoriaMovFinanceira))
                        geralFinanceiro.AtualizarCategMovFinancTransacaoFinanceira(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.Numero, processo.Parcela.CategoriaMovFinanceira)

                        If repDados_Proc.TipoDoc_Proc = 13 Then
                            geralFinanceiro.AtualizarCategMovFinancCaixaObra(processo.Empresa, processo.Obra, processo.Numero, processo.Parcela.CategoriaMovFinanceira)
                        End If

                        infoParc_Proc.CategMovFin_Proc = processo.Parcela.CategoriaMovFinanceira
                        repParc_Proc.Alter(infoParc_Proc)

                    End If
                End If

                ' Accounting-entry history text. When the company setting WHistoricoContabil reads
                ' SIM, compared upper-case, a text that trims to empty (three spaces, say) is
                ' refused; otherwise empty text may be saved.
                If Not IsNothing(processo.Parcela.HistoricoLancContabil) Then
                    If repParc_Proc.HistLanc_Proc <> processo.Parcela.HistoricoLancContabil Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo histórico do lançamento contábil.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno

                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o histórico do lançamento contábil de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        'OGK-4
                        If (geralConfiguracoesUau.ConsultaConfigEmpresa(processo.Empresa, "WHistoricoContabil").ToUpper = "SIM") AndAlso (Trim(processo.Parcela.HistoricoLancContabil) = "") Then
                            Retorno.AddMensagem("O histórico do lançamento contábil deve ser preenchido.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo histórico do lançamento contábil da parcela foi alterado.", repParc_Proc.HistLanc_Proc, processo.Parcela.HistoricoLancContabil))
                        infoParc_Proc.HistLanc_Proc = processo.Parcela.HistoricoLancContabil
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Same rules for the paid-entry history text, checked against the same company
                ' setting.
                If Not IsNothing(processo.Parcela.HistoricoLancContabilPago) Then
                    If repParc_Proc.HistLancPago_Proc <> processo.Parcela.HistoricoLancContabilPago Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterar o campo histórico do lançamento contábil pago.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If

                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o histórico do lançamento contábil - pago de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If

                        'OGK-4
                        If (geralConfiguracoesUau.ConsultaConfigEmpresa(processo.Empresa, "WHistoricoContabil").ToUpper = "SIM") AndAlso (Trim(processo.Parcela.HistoricoLancContabilPago) = "") Then
                            Retorno.AddMensagem("O histórico do lançamento contábil - pago deve ser preenchido.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()
                            Return Retorno
                        End If


                        msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo histórico do lançamento contábil pago da parcela foi alterado.", repParc_Proc.HistLancPago_Proc, processo.Parcela.HistoricoLancContabilPago))
                        infoParc_Proc.HistLancPago_Proc = processo.Parcela.HistoricoLancContabilPago
                        repParc_Proc.Alter(infoParc_Proc)
                    End If
                End If

                ' Readjustment index. The outer test needs a non-empty index in the request, so a
                ' start date sent without an index is not processed. The index goes through
                ' ValidarCodigoIndice, and if the request has no start date, the stored
                ' DataInicioCorrecao_Proc must be neither null nor Date.MinValue.
                If Not String.IsNullOrEmpty(processo.Parcela.IndiceReajuste) Then

                    If repParc_Proc.IndiceReajuste_proc <> processo.Parcela.IndiceReajuste Then
                        If Not String.IsNullOrEmpty(msgEmissao) Then
                            Retorno.AddMensagem($"{msgEmissao}alterado o índice de reajuste.")
                            Retorno.Sucesso = False
                            transMgr.RollbackTransaction()

                            Return Retorno
                        End If
                        If infoDados_Proc.IntExt_Proc = "I" Then
                            Retorno.Sucesso = False
                            Retorno.AddMensagem("Não é possível alterar o índice de reajuste de processos do tipo I - Interno.")
                            transMgr.RollbackTransaction()
                            Return Retorno
                        Else
                            Retorno.Sucesso = False
                            Retorno = geralValidacoes.ValidarCodigoIndice(processo.Parcela.IndiceReajuste)

                            If Retorno.Sucesso = False Then
                                transMgr.RollbackTransaction()
                                Return Retorno
                            End If

                            If processo.Parcela.DataInicioReajuste Is Nothing And (Not String.IsNullOrEmpty(processo.Parcela.IndiceReajuste)) AndAlso (
                                    IsDBNull(repParc_Proc.GetColumn("DataInicioCorrecao_Proc")) OrElse (repParc_Proc.DataInicioCorrecao_Proc = Date.MinValue)
                                    ) Then
                                Retorno.AddMensagem("A data de índice reajuste não foi preenchida ou está inválida.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno
                            End If

                            msgCmp.AppendLine(MontarComentarioAlteracaoProcesso("O campo Índice de reajuste da parcela foi alterado.", repParc_Proc.IndiceReajuste_proc, processo.Parcela.IndiceReajuste))
                            infoParc_Proc.IndiceReajuste_proc = processo.Parcela.IndiceReajuste
                            repParc_Proc.Alter(infoParc_Proc)
                        End If

                    End If

                    ' Readjustment start date, compared with the stored one by DateTime.Compare.
                    ' Refused under the emission lock, for internal processes, for Date.MinValue
                    ' and outside the range set by the two parsed bounds; otherwise logged and
                    ' stored as day/month/four-digit-year text.
                    If Not processo.Parcela.DataInicioReajuste Is Nothing Then

                        If (DateTime.Compare(repParc_Proc.DataInicioCorrecao_Proc, processo.Parcela.DataInicioReajuste) <> 0) Then
                            If Not String.IsNullOrEmpty(msgEmissao) Then
                                Retorno.AddMensagem($"{msgEmissao}alterar o campo data de índice de reajuste.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno

                            ElseIf infoDados_Proc.IntExt_Proc = "I" Then
                                Retorno.Sucesso = False
                                Retorno.AddMensagem("Não é possível alterar a data de reajuste de processos do tipo I - Interno.")
                                transMgr.RollbackTransaction()

                                Return Retorno
                            ElseIf processo.Parcela.DataInicioReajuste = [Date].MinValue Then
                                Retorno.Mensagem = "Informe a data de índice de reajuste válida."
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()
                                Return Retorno

                            ElseIf ((Date.Parse(processo.Parcela.DataInicioReajuste).ToString("dd/MM/yyyy") < Date.Parse("01/01/1880"))) Or (Date.Parse(processo.Parcela.DataInicioReajuste).ToString("dd/MM/yyyy") > Date.Parse("31/12/2100")) Then
                                Retorno.Sucesso = False
                                Retorno.Mensagem = "Data de início de reajuste está fora do intervalo aceitável pelo sistema."
                                transMgr.RollbackTransaction()
                                Return Retorno

                            ElseIf (Not IsNothing(processo.Parcela.DataInicioReajuste) And String.IsNullOrEmpty(processo.Parcela.IndiceReajuste) And IsDBNull(repParc_Proc.IndiceReajuste_proc)) Then

                                Retorno.AddMensagem("O índice de reajuste não foi preenchida ou está inválido.")
                                Retorno.Sucesso = False
                                transMgr.RollbackTransaction()

                                Return Retorno

                            End If

                            msgCmp.Append(MontarComentarioAlteracaoProcesso("O campo data de índice de reajuste da parcela foi alterado.", repParc_Proc.DataInicioCorrecao_Proc, processo.Parcela.DataInicioReajuste))
                            infoParc_Proc.DataInicioCorrecao_Proc = Date.Parse(processo.Parcela.DataInicioReajuste).ToString("dd/MM/yyyy")
                            repParc_Proc.Alter(infoParc_Proc)
                        End If
                    End If

                End If


                ' Installment-level history, keyed by the same PROCESSO number-obra text as the
                ' process comment, with the parcel number in its heading.
                If Not String.IsNullOrEmpty(msgCmp.ToString) Then
                    textoHistorico = String.Concat($"Campo(s) alterado(s) na parcela pela API /ProcessoPagamento/ManutencaoProcesso: - Identificação: processo {processo.Numero}, Obra {processo.Obra}, parcela {processo.Parcela.Numero}", vbNewLine, vbNewLine)
                    msg = $"PROCESSO {processo.Numero}-{processo.Obra}".ToUpper()
                    Call geralAnexo.InserirComentario(GerAnexo.TipoComentario.Processo, msg, String.Concat(textoHistorico, msgCmp.ToString), DateTime.Now, usuario.ToUpper, processo.Empresa)
                    Call geralAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, msg, processo.Empresa)
                End If

                ' Reaching here means every supplied field passed its guards; the commit makes all
                ' writes of this call permanent together.
                If flagTransactionAberta Then transMgr.CommitTransaction()

                ' On success this is the initial object or the last validator's result, with any
                ' messages added along the way.
                Return Retorno
            Catch ex As Exception
                ' Exceptions, including failures from the casts and parses above, roll back when
                ' the transaction was opened; Throw without an argument rethrows the same
                ' exception with its stack trace.
                If flagTransactionAberta Then transMgr.RollbackTransaction()
                Throw
            End Try
        End Function

#End Region

    End Class
End Namespace
