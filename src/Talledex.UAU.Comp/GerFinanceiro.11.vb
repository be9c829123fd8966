' Validates requests to maintain the installments of a payment process, and supports them with
' lookups of a work's default payment bank account and an installment's payment configuration.
' ValidarManutencaoParcelas is the entry point: it runs its checks in a fixed order, and each
' check returns a ResultadoExecucao. The first failure is returned at once, with its messages.
' Along the way it calls ValidarDataPagamentoParcela for the requested due date and
' TestarRelAdmObra for accounting links. Each method creates its own manager objects, and
' exceptions are rethrown unchanged.
Imports Talledex.UAU
Imports Talledex.UAU.Comp.modGeneric
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DataAccessLayer
Imports Talledex.UAU.Comp.ContratosLocacao

Partial Public Class GerFinanceiro


#Region "Métodos Privados"

    ''' <summary>
    ''' Returns the work's record only when the work has a nonzero payment bank number and the user
    ''' has no matching BancoContaUsuarios row for that bank and account. If the work has a zero
    ''' bank number, or a matching row exists, it returns an empty Obras. If the work is not found,
    ''' the empty query result is returned as is.
    ''' </summary>
    Private Function BuscarBancoContaPadraoObra(empresa As Integer, obra As String, usuario As String) As Repositorio.Obras
        Dim oObras As New Repositorio.Obras
        Dim gerObra = New GerObras
        Try
            oObras = gerObra.ConsultarObraChave(empresa, obra)
            If oObras.RowCount > 0 Then
                If Dbl(oObras.GetColumn("NumeroBancoPg_obr")) <> 0 Then
                    Dim objBancoContaUsuarios As New Repositorio.BancoContaUsuarios
                    ' Single quotes in the user and account are doubled before being put into the
                    ' SQL text. Company and bank number are numeric, so they are inserted
                    ' directly. NOLOCK lets the read proceed without waiting on locks held by
                    ' other transactions.
                    objBancoContaUsuarios.LoadDefaultView($"SELECT BancoContaUsuarios.Banco_BcoCont 
                                                           FROM BancoContaUsuarios WITH(NOLOCK) 
                                                          WHERE Usuario_BcoCont = '{Replace(usuario, "'", "''")}'
                                                            AND BancoContaUsuarios.Empresa_BcoCont = {empresa}
                                                            AND BancoContaUsuarios.Banco_BcoCont = {oObras.NumeroBancoPg_obr}
                                                            AND BancoContaUsuarios.Conta_BcoCont = '{Replace(oObras.GetColumn("ContaBancoPg_obr") & "", "'", "''")}'")
                    If objBancoContaUsuarios.RowCount > 0 Then
                        oObras = New Repositorio.Obras
                    End If
                Else
                    oObras = New Repositorio.Obras
                End If
            End If
            Return oObras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the installment's payment type, cheque type and bank slip status from the bank account
    ''' configuration.
    ''' </summary>
    Private Sub PreencherConfigPgtoBanco(parcela As Repositorio.Parc_ProcInfo)
        Dim typeChq As String = ""
        Dim ConfigPgto As String = ""
        Dim StatusBoleto As Integer = 0
        Try
            ' Passes the installment's net amount, for example value 1000 plus addition 50 minus
            ' discount 20, which gives 1030. The three locals are read back after the call and
            ' copied onto the installment.
            RetornaConfigPgtoBanco(parcela.Empresa_proc, parcela.Obra_Proc,
                                   parcela.BanContParc_proc, parcela.Num_Proc,
                                   parcela.ValorParc_Proc + parcela.AcrescParc_Proc - parcela.DescParc_Proc,
                                   typeChq, ConfigPgto, StatusBoleto, parcela.CodigoBarra_Proc, -1L, False)
            parcela.TipopagParc_proc = ConfigPgto
            ' A zero status leaves the installment's existing bank slip status untouched.
            If StatusBoleto <> 0 Then parcela.StatusBoleto_Proc = StatusBoleto
            parcela.TipoChq_Proc = typeChq
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks a new due date against today, the accounting cash closing and the company's required
    ''' lead time. It returns on the first failure with a message and Sucesso set to False.
    ''' </summary>
    Public Function ValidarDataPagamentoParcela(
        empresa As Short,
        obra As String,
        dataVencimento As Date,
        usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerFechamento = New GerFechamFiscal
        Dim gerConfiguracoes = New GerConfiguracoesUAU
        Dim antecipacaoDias As String
        Dim gerPermissao = New GerPermissoes
        Dim gerVencimento = New GerTipoVencimento
        Dim validadePermissoes As New ValidadePermissao

        Try
            ' An unset Date equals Date's default value, so this catches a date that was never
            ' filled in.
            If dataVencimento = Nothing Then
                resultado.AddMensagem("Não existe data de vencimento definida.")
                resultado.Sucesso = False
                Return resultado
            End If
            ' Both sides go through a day-only string, so the time of day is ignored and a due
            ' date of today is accepted.
            If CDate(dataVencimento.ToString("dd/MM/yyyy")) < CDate(Date.Now.ToString("dd/MM/yyyy")) Then
                resultado.AddMensagem("Data de vencimento não pode ser anterior à data de hoje!")
                resultado.Sucesso = False
                Return resultado
            End If

            Dim tipoValidacao As Object = gerVencimento.RetornarTipoValidaFeriado(empresa, obra)
            antecipacaoDias = gerConfiguracoes.ConsultaConfigEmpresa(empresa, "WNAntecipProc", "")

            ' The date is moved to a business day for the work before the closing and lead-time
            ' checks, so both of those checks use the adjusted date.
            dataVencimento = gerVencimento.RetornaDataUtil(dataVencimento, tipoValidacao, empresa, obra, 0)

            resultado = gerFechamento.FechouCaixaContabil(dataVencimento, 0, empresa, dataVencimento, 0, 0, "", True)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            'Validação dos Alertas - Antecipação de processos
            If antecipacaoDias.Length > 0 Then
                ' Users with change permission on FIDATAPROC are exempt from the lead-time rule.
                If Not gerPermissao.UsuarioPossuiPermissao(usuario, empresa, obra, "FIDATAPROC", EnumPermissaoUAU.Alteracao).TemPermissao Then
                    ' The minimum date is today plus the configured days, moved to a business day.
                    ' For example, with a setting of 5 and today the 10th, the minimum is the 15th
                    ' or the next business day, so a due date of the 12th is rejected. A
                    ' non-numeric setting makes Double.Parse throw.
                    Dim dataAntecipacao As Date = gerVencimento.RetornaDataUtil(
                        Date.Parse(DateAdd("d", Double.Parse(antecipacaoDias), Date.Now).ToString("dd/MM/yyyy")),
                        tipoValidacao, empresa, obra, 0)
                    If CDate(dataVencimento.ToString("dd/MM/yyyy")) < CDate(dataAntecipacao.ToString("dd/MM/yyyy")) Then
                        resultado.AddMensagem("Data de vencimento da(s) parcela(s) não permitida!" + vbCrLf + vbCrLf +
                                                  "O Processo de Pagamento deve ser gerado com " + Trim(antecipacaoDias) + " dia(s) de antecedência" +
                                                  " devido configuração da empresa " & empresa & ".")
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If
            End If

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each check below returns immediately on failure, so a caller only ever sees the first
    ''' problem found.
    ''' </summary>
    Public Function ValidarManutencaoParcelas(
        procParcMnt As ProcessoPagamento,
        dataVencimento As Date,
        qtdeNovasParcelas As Integer,
        intervalo As Integer,
        usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim gerFechamento = New GerFechamFiscal
        Dim gerConfiguracoes = New GerConfiguracoesUAU
        Dim gerPermissao = New GerPermissoes
        Dim gerVencimento = New GerTipoVencimento
        Dim validadePermissoes As New ValidadePermissao
        Dim listaParcAprovacaoQ As New List(Of Parc_ProcInfo)
        Dim ptvp As New TributoVincProc
        Dim nfp As New Notfisc_Proc

        Try
            resultado = ValidarTipoProcPermiteManutencaoParcela(
                procParcMnt.Dados_proc.Empresa_proc,
                procParcMnt.Dados_proc.Obra_Proc,
                procParcMnt.Dados_proc.Num_Proc,
                procParcMnt.Dados_proc.TipoDoc_Proc)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado.Sucesso = False

            ' The caller's dataVencimento variable is passed by value, so the business-day
            ' adjustment made inside ValidarDataPagamentoParcela does not carry back here.
            resultado = ValidarDataPagamentoParcela(
                procParcMnt.Dados_proc.Empresa_proc,
                procParcMnt.Dados_proc.Obra_Proc,
                dataVencimento, usuario)

            If Not resultado.Sucesso Then Return resultado
            'Validação das Quantidade de Parcelas
            If qtdeNovasParcelas <= 0 Then
                resultado.AddMensagem("A quantidade de parcelas deverá ser maior que zero.")
                resultado.Sucesso = False
                Return resultado
            End If

            If intervalo < 0 Then
                resultado.AddMensagem("O intervalo das parcelas não pode ser negativo.")
                resultado.Sucesso = False
                Return resultado
            End If

            If procParcMnt.ListaParcProc.Count = 0 Then
                resultado.AddMensagem("Selecione uma ou mais parcelas para manutenção.")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Any confirmation code that contains D or V is rejected, for example D, V or DV.
            If procParcMnt.ListaParcProc.Where(Function(x) (x.Conf_Proc.Contains("D") Or x.Conf_Proc.Contains("V"))).ToList.Count > 0 Then
                resultado.AddMensagem("Não será possível dar manutenção em parcelas com confirmação de Data ou Valor (DV).")
                resultado.Sucesso = False
                Return resultado
            End If

            ' Only installments whose code is exactly Q count here, so codes such as QD are not
            ' treated as Q.
            listaParcAprovacaoQ = procParcMnt.ListaParcProc.Where(Function(y) y.Conf_Proc = "Q").ToList

            If listaParcAprovacaoQ.Count > 0 Then
                'Todas as parcelas devem ser Q
                If listaParcAprovacaoQ.Count <> procParcMnt.ListaParcProc.Count Then
                    resultado.AddMensagem("Todas as parcelas selecionadas para manutenção deverão ter aprovação Q.")
                    resultado.Sucesso = False
                    Return resultado
                End If

                'As Parcelas Q devem ter o mesmo Usuário de aprovação
                If listaParcAprovacaoQ.GroupBy(Function(x) x.UsrConfQdade_Proc.ToUpper).Count > 1 Then
                    resultado.AddMensagem("As parcelas selecionadas para manutenção deverão ter o mesmo Usuário de aprovação Q.")
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            'Verifica o mesmo CN para todas as parcelas
            If procParcMnt.ListaParcProc.GroupBy(Function(y) y.ChqNome_Proc.ToUpper).Count > 1 Then
                resultado.AddMensagem("As parcelas selecionadas para manutenção deverão ter o mesmo Cheque Nominal")
                resultado.Sucesso = False
                Return resultado
            End If

            'Não pode ter vinculo com tributos.
            For Each parcela In procParcMnt.ListaParcProc
                ' Stops at the first installment that has a tax linked to it and names that
                ' installment and tax in the message.
                ptvp = ConsultarTributoVincProcPorParcela(parcela.Empresa_proc, parcela.Obra_Proc, parcela.Num_Proc, parcela.NumParc_Proc)
                If ptvp.RowCount > 0 Then
                    resultado.AddMensagem(String.Format("A parcela {0} do processo {1} " &
                                                        "tem vinculo com um tributo {2} .", parcela.NumParc_Proc, parcela.Num_Proc, ptvp.NumTri_tvp) & vbNewLine &
                                          "Não será possível dar manutenção na parcela selecionada.")
                    resultado.Sucesso = False
                    Return resultado
                End If
            Next

            'Verifica as configurações da obra em relação as contabilizações do processo.
            resultado = TestarRelAdmObra(procParcMnt)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' The IN list is built from the selected installment numbers, for example 1,3 becomes
            ' IN (1,3). The empty-selection check earlier guarantees the list is never empty.
            nfp.LoadDefaultView(String.Format("SELECT DISTINCT NumNfe_Proc 
                                       FROM Notfisc_Proc 
                                      WHERE Empresa_proc =  {0}  And Obra_Proc = '{1}' 
                                        AND Num_Proc = {2} AND NumParc_Proc IN ({3})",
                                        procParcMnt.Dados_proc.Empresa_proc,
                                        Replace(procParcMnt.Dados_proc.Obra_Proc, "'", "''"),
                                        procParcMnt.Dados_proc.Num_Proc,
                                        String.Join(",", procParcMnt.ListaParcProc.Select(Function(x) x.NumParc_Proc).ToList.ToArray)))

            ' Zero or one distinct fiscal document number passes. Two or more distinct numbers are
            ' rejected.
            If nfp.RowCount > 1 Then
                resultado.AddMensagem("Existem documentos fiscais diferentes vínculados as parcelas selecionadas para manutenção.")
                resultado.Sucesso = False
                Return resultado
            End If

            'Valida o caixa contábil, com base na menor data de vencimento entre as parcelas
            Dim minDataVencto As Date = procParcMnt.ListaParcProc.Select(Function(list) list).Min(Function(x) x.DtPagParc_Proc)

            ' If the requested date is earlier, it is used instead. For example, with installments
            ' due on the 10th and 20th and a new date of the 5th, the closing check runs from the
            ' 5th.
            If dataVencimento < minDataVencto Then minDataVencto = dataVencimento

            resultado = gerFechamento.FechouCaixaContabil(
                minDataVencto, 0, procParcMnt.Dados_proc.Empresa_proc,
                minDataVencto, 0, 0, "", True)

            If Not resultado.Sucesso Then
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Here a successful TemVincConfAdmObra means a link to the work's administration configuration
    ''' was found, which blocks maintenance. So its result is returned with Sucesso flipped to
    ''' False. Sucesso ends True only when no installment reports a link.
    ''' </summary>
    Private Function TestarRelAdmObra(procParcMnt As ProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim result As String
        Dim codRelVinculado As Object = String.Empty
        Dim tipoRelVinculado As Object = String.Empty
        Try
            For Each p In procParcMnt.ListaParcProc
                ' The linked report code and type are looked up only until one installment returns
                ' a value. After that, the found pair is reused for every later installment.
                If codRelVinculado = "" And tipoRelVinculado = "" Then
                    result = RetornaCodigoRelVinculadoANF(procParcMnt.Dados_proc.Empresa_proc,
                        procParcMnt.Dados_proc.Obra_Proc, procParcMnt.Dados_proc.Num_Proc, p.NumParc_Proc)

                    If result <> "" Then
                        ' The lookup returns text of the form code,type, which is split into those
                        ' two parts.
                        codRelVinculado = Split(result, ",")(0)
                        tipoRelVinculado = Split(result, ",")(1)
                    End If
                End If

                'Não testa para rom e cpv, pois eles não possuem doc fiscal.
                If codRelVinculado <> "" And tipoRelVinculado <> "" And Not (procParcMnt.Dados_proc.TipoDoc_Proc = 3) Then
                    ' Checks the installment against the work's fiscal document configuration.
                    resultado = TemVincConfAdmObra(procParcMnt.Dados_proc.Empresa_proc,
                        0, 4,
                         2, procParcMnt.Dados_proc.Obra_Proc,
                            procParcMnt.Dados_proc.Num_Proc, p.NumParc_Proc, 0, "")

                    If resultado.Sucesso Then
                        resultado.Sucesso = False
                        Return resultado
                    End If
                End If
                'Testa o processo
                resultado = TemVincConfAdmObra(procParcMnt.Dados_proc.Empresa_proc, procParcMnt.Dados_proc.Num_Proc,
                                              1, 1, procParcMnt.Dados_proc.Obra_Proc,
                                              0, p.NumParc_Proc, 0, "")
                If resultado.Sucesso Then
                    resultado.Sucesso = False
                    Return resultado
                End If
            Next
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
