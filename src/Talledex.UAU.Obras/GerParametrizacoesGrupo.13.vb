' Pushes a company group's settings down to every company in that group.
' AtualizarParametrizacoesDasEmpresasDoGrupo loads each group configuration section once, walks
' the group's companies and copies each section that has a row into the company's own settings,
' its EmpFiscal row and, when needed, its Empresas row. For each company it also calls
' AtualizarConfiguracoesAprovacoesDaEmpresa. That method compares each approval-count key stored
' for the company with the group's value and, when they differ, first clears pending approvals or
' confirmations of that kind and then writes the new value.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

#End Region

Partial Public Class GerParametrizacoesGrupo

#Region "Atributos"

#End Region


#Region "Métodos Públicos"

    ''' <summary>
    ''' Syncs approval-count settings for every company in the group named by CodGrpEmp_caep. If the
    ''' group's master approval switch is off, it does nothing and reports success. Otherwise each
    ''' pair of company key and group column is checked in a fixed order.
    ''' </summary>
    Public Function AtualizarConfiguracoesAprovacoesDaEmpresa(ByVal configAprovacaoGrupoDeEmpresaInfo As ConfigAprovacaoGrupoDeEmpresaInfo) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim empresas As New Empresas
        Dim aprovacoesPorObra As New ObraAprovacoes
        Dim empresasInfo As List(Of EmpresasInfo)
        Dim valorConfig, novoValorConfig As String
        
        Dim gerAprovacao As New GerAprovacao

        ' Calls with a leading dot and calls on configAprovacaoGrupoDeEmpresaInfo by full name
        ' both read the same object.
        With configAprovacaoGrupoDeEmpresaInfo

            Try

                ' The master switch is read into novoValorConfig, which is reused below for each
                ' per-key value.
                novoValorConfig = CStr(.GetValueColumn("UtilizarAprovacoes_caep"))

                'Se o cliente desmarcou a utilizar aprovações, não tem por que notificar com as configurações abaixo 
                If novoValorConfig Is Nothing OrElse CDbl(novoValorConfig) = 0 Then
                    'apenas sinalizando para sair e passar a vida adiante
                    resultado.Sucesso = True
                    Return resultado
                End If

                ' The companies are looked up by the group code carried in the info object, not
                ' passed separately, so callers must fill CodGrpEmp_caep.
                empresas.ConsultarEmpresasPorGrupo(.CodGrpEmp_caep)
                empresasInfo = empresas.GetToList(Of EmpresasInfo)()

                For Each empInfo As EmpresasInfo In empresasInfo

                    ' The current company value falls back to String.Empty when the key has never
                    ' been stored. Each block then repeats one pattern: read the company value,
                    ' read the group column, compare, clear pending work, write.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wstrconfirmacot", String.Empty)
                    novoValorConfig = CStr(configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoItensPedido_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        ' Pending item confirmations are removed before the new count is saved. If
                        ' the removal throws, GravarConfigEmpresas is never reached and the old
                        ' value stays. CByte needs a value from 0 to 255: "3" becomes 3, and "300"
                        ' throws an overflow.
                        ExcluirConfirmacaoItem(empInfo.Codigo_emp, "", CByte(novoValorConfig), Nothing, False, usuarioAlteracao)

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wstrconfirmacot", novoValorConfig)
                    End If


                    ' Contract approvals: on change, unfinished approvals of type Contrato for
                    ' this company are deleted, then the new value is stored.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wstraprovacaocontrato", String.Empty)
                    novoValorConfig = CStr(configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoContrato_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Contrato, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wstraprovacaocontrato", novoValorConfig)
                    End If


                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wstraprovacaomedicao", String.Empty)
                    novoValorConfig = CStr(configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoMedicao_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Medicao, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wstraprovacaomedicao", novoValorConfig)
                    End If
                    ' The value from NumAprovacaoSolicitacaoPgto_caep is stored under the key
                    ' wstraprovacaoplanejamento, and pending approvals of type Planejamento are
                    ' the ones deleted.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wstraprovacaoplanejamento", String.Empty)
                    novoValorConfig = CStr(configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoSolicitacaoPgto_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Planejamento, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wstraprovacaoplanejamento", novoValorConfig)
                    End If

                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "waprovacaopedidoextrapolado", String.Empty)
                    novoValorConfig = CStr(configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        ' A change to the extrapolated-items count clears two things. It clears
                        ' item confirmations, passing both the order-items count and the
                        ' extrapolated count with the flag True. It also clears
                        ' purchase-requisition confirmations, passing the requisition count and
                        ' the extrapolated count with mode 0. Raw column values are passed here
                        ' without CStr or CByte.
                        ExcluirConfirmacaoItem(empInfo.Codigo_emp, "", configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoItensPedido_caep"), configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caep"), True, usuarioAlteracao)
                        ExcluirConfirmacaoItemReqCompra(empInfo.Codigo_emp, "", configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoRequisicao_caep"), True, configAprovacaoGrupoDeEmpresaInfo.GetValueColumn("NumAprovacaoItensExtrapolados_caep"), 0)

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "waprovacaopedidoextrapolado", novoValorConfig)
                    End If

                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wconfcotacao", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoCotacaoPorObra_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.ConfirmacaoCotacao, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wconfcotacao", novoValorConfig)
                    End If

                    ' A requisition-count change calls ExcluirConfirmacaoItemReqCompra with mode 1
                    ' and an empty extrapolated value.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "waprovacaorequisicaocompra", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoRequisicao_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        ExcluirConfirmacaoItemReqCompra(empInfo.Codigo_emp, "", novoValorConfig, False, "", 1)

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "waprovacaorequisicaocompra", novoValorConfig)
                    End If

                    ' A direct-billing change clears requisition confirmations in mode 2 and
                    ' unfinished FaturamentoDireto approvals before the value is saved.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "WAprovacaoFaturamentoDireto", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoFatDireto_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        ExcluirConfirmacaoItemReqCompra(empInfo.Codigo_emp, "", novoValorConfig, False, "", 2)

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FaturamentoDireto, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "WAprovacaoFaturamentoDireto", novoValorConfig)
                    End If

                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "wnaprovemissao", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoEmissaoPgto_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        ' GerProcessoPagamento is created only when the emission-approval count
                        ' changes.
                        Dim gerProcessoPagamento As New GerProcessoPagamento

                        ' The rows for pending parcels in AprovEmissao are deleted for this
                        ' company first. Then AtualizarStatusConfEmissao is called with 2 and
                        ' True, and only after both does the new count get written.
                        empresas.ExecuteSql(Me.MontarDeleteAprovEmissao(empInfo.Codigo_emp))
                        gerProcessoPagamento.AtualizarStatusConfEmissao(empInfo.Codigo_emp, Me.usuarioAlteracao, 2, True)

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "wnaprovemissao", novoValorConfig)
                    End If

                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "WaprovacaoSimulacao", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoSimulacao_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.Simulacao, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "WaprovacaoSimulacao", novoValorConfig)
                    End If

                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "WAprovacaoFechamentoCompra", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovFechaCompra_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FechamentoCompra, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "WAprovacaoFechamentoCompra", novoValorConfig)
                    End If

                    ' This uses the same key and column as the direct-billing block above. This
                    ' pass only deletes unfinished FaturamentoDireto approvals and rewrites the
                    ' value; it does not call ExcluirConfirmacaoItemReqCompra.
                    valorConfig = gerConfigUau.ConsultaConfigEmpresa(empInfo.Codigo_emp, "WAprovacaoFaturamentoDireto", String.Empty)
                    novoValorConfig = CStr(.GetValueColumn("NumAprovacaoFatDireto_caep"))

                    If ValidarSeAlterouConfiguracao(valorConfig, novoValorConfig) Then

                        gerAprovacao.ExcluirAprovacaoNaoConcluida(EnTipoAprovacao.FaturamentoDireto, CInt(empInfo.Codigo_emp))

                        gerConfigUau.GravarConfigEmpresas(CShort(empInfo.Codigo_emp), 0, 0, "WAprovacaoFaturamentoDireto", novoValorConfig)
                    End If

                Next

                ' Nothing in this method sets Mensagem, so Sucesso is whatever a blank-after-trim
                ' test on its value gives.
                resultado.Sucesso = (resultado.Mensagem.Trim = "")

                Return resultado

            Catch ex As Exception

                ' A bare Throw rethrows the same exception with its original stack trace. A
                ' failure partway leaves earlier companies and keys already written.
                Throw

            End Try

        End With

    End Function

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Builds a DELETE that removes AprovEmissao rows joined to Parc_Proc on company, obra, parcel
    ''' number and process number. Only parcels with StatusParc_proc = 1 are included. The company
    ''' number is appended as text: for empresa 5, the query ends with "AND Parc_Proc.Empresa_Proc =
    ''' 5".
    ''' </summary>
    Private Function MontarDeleteAprovEmissao(empresa As Int16) As String

        Return "DELETE AprovEmissao " +
               "FROM Parc_Proc " +
               "INNER JOIN AprovEmissao " +
               "ON Parc_Proc.Empresa_Proc = AprovEmissao.Empresa_Apv " +
               "AND Parc_Proc.obra_proc = AprovEmissao.Obra_Apv " +
               "AND Parc_Proc.NumParc_Proc = AprovEmissao.NumParc_Apv " +
               "AND Parc_Proc.Num_Proc = AprovEmissao.NumProc_Apv " +
               "WHERE Parc_Proc.StatusParc_proc = 1 " +
               "AND Parc_Proc.Empresa_Proc = " & empresa
    End Function

    ''' <summary>
    ''' Sobrescreve as parametrizações das empresas que estão no Grupo com as parametrizações definidas no grupo
    ''' </summary>
    ''' <param name="codigoGrupoEmpresa">Código identificador do grupo</param>
    ''' <param name="descricaoGrupoEmpresa">Descrição do grupo de empresa</param>
    Public Function AtualizarParametrizacoesDasEmpresasDoGrupo(ByVal codigoGrupoEmpresa As String, ByVal descricaoGrupoEmpresa As String) As ResultadoExecucao

        ' Empresas is used both to list the group's companies and to save the companies whose own
        ' row changed.
        Dim resultado As New ResultadoExecucao
        Dim empresas As New Empresas
        Dim empresasInfo As List(Of EmpresasInfo)
        Dim empresaFiscalInfo As EmpFiscalInfo
        Dim empresaFiscal As EmpFiscal
        Dim configContabilGrupoDeEmpresa As New ConfigContabilGrupoDeEmpresa
        Dim configCapVendaGrupoDeEmpresa As New ConfigCapVendaGrupoDeEmpresa
        Dim configVendasGrupoDeEmpresa As New ConfigVendasGrupoDeEmpresa
        Dim configFinanceiroGrupoDeEmpresa As New ConfigFinanceiroGrupoDeEmpresa
        Dim configSuprimentosGrupoDeEmpresa As New ConfigSuprimentosGrupoDeEmpresa
        Dim configObrasGrupoDeEmpresa As New ConfigObrasGrupoDeEmpresa
        Dim configSGQGrupoDeEmpresa As New ConfigSGQGrupoDeEmpresa
        Dim configAprovacaoGrupoDeEmpresa As New ConfigAprovacaoGrupoDeEmpresa
        Dim configFiscalGrupoDeEmpresa As New ConfigFiscalGrupoDeEmpresa
        Dim empresaTeveAlteracao As Boolean
        Dim campanhaDescontoEmpresasInfo As List(Of CampanhaDescontoEmpresasInfo)

        Try

            empresas.ConsultarEmpresasPorGrupo(codigoGrupoEmpresa)
            empresasInfo = empresas.GetToList(Of EmpresasInfo)()

            ' Each group section is loaded once, before the loop. A section with RowCount 0 has no
            ' group row and is skipped for every company.
            configContabilGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configCapVendaGrupoDeEmpresa.ConsultarConfigsPorGrupo(codigoGrupoEmpresa)
            configVendasGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configFinanceiroGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configSuprimentosGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configObrasGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configSGQGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configAprovacaoGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)
            configFiscalGrupoDeEmpresa.LoadByPrimaryKey(codigoGrupoEmpresa)

            ' The campaign list is read once and shared by every company. It holds the rows of the
            ' campaign named by NumCampanhaDesconto_cvge whose CampanhaDesconto.AtInat_cd is 0.
            ' The Using block disposes the loader after the list is copied out.
            Using campanhaDescontoEmpresas As New CampanhaDescontoEmpresas
                campanhaDescontoEmpresas.LoadFromSqlRepository(
                    String.Format("SELECT NumCd_cde, Empresa_cde
                                        FROM   CampanhaDesconto
                                        INNER JOIN CampanhaDescontoEmpresas
                                           ON  CampanhaDescontoEmpresas.NumCd_cde = CampanhaDesconto.Num_cd 
                                        WHERE  CampanhaDesconto.AtInat_cd = 0
                                           AND CampanhaDescontoEmpresas.NumCd_cde = {0};", configVendasGrupoDeEmpresa.NumCampanhaDesconto_cvge), Nothing)

                campanhaDescontoEmpresasInfo = campanhaDescontoEmpresas.GetToList(Of CampanhaDescontoEmpresasInfo)()
            End Using


            ' Companies are processed one at a time, and each is fully written before the next is
            ' read.
            For Each empInfo As EmpresasInfo In empresasInfo

                'Parametrizações fiscais por empresa
                'Cada empresa poderá ter, ou não, as opções fiscais parametrizadas
                empresaTeveAlteracao = False
                ' A new EmpFiscal is created per company, so no fiscal data carries over from the
                ' previous one.
                empresaFiscal = New EmpFiscal
                empresaFiscal.LoadByPrimaryKey(empInfo.Codigo_emp)

                ' A company with no EmpFiscal row is skipped entirely. It gets no section copies,
                ' no approval sync and no change comment.
                If empresaFiscal.RowCount() <> 0 Then

                    empresaFiscalInfo = empresaFiscal.GetInfoData()

                    'Aba Contábil
                    If configContabilGrupoDeEmpresa.RowCount() <> 0 Then

                        Me.GravarConfigContabilNaEmpresa(empInfo.Codigo_emp, configContabilGrupoDeEmpresa)

                        ' Any non-zero group flag becomes True on the fiscal row.
                        empresaFiscalInfo.ContabilizaPagadora_efisc = (configContabilGrupoDeEmpresa.ContabilizarFolhaEmpPagamento_ccep <> 0)
                        empresaFiscalInfo.IndObrigatoriedadeECD_efisc = (configContabilGrupoDeEmpresa.ObrigarEscrituracaoECD_ccep <> 0)

                    End If

                    'Aba Fiscal
                    If configFiscalGrupoDeEmpresa.RowCount() <> 0 Then

                        ' The fiscal section runs after the contábil one, so its ECD rule below
                        ' can override the value just set from ObrigarEscrituracaoECD_ccep.
                        Me.GravarConfigFiscalNaEmpresa(empInfo.Codigo_emp, configFiscalGrupoDeEmpresa)

                        ' The group code is mapped to the company code as follows: 0 becomes 1, 1
                        ' becomes 2, and any other value becomes 9.
                        empresaFiscalInfo.TipoContribuinteICMS_efisc = If(configFiscalGrupoDeEmpresa.TipoContribuinteICMS_cfge = 0, 1, If(configFiscalGrupoDeEmpresa.TipoContribuinteICMS_cfge = 1, 2, 9))

                        ' Concatenating with "" turns a missing group value into an empty string,
                        ' so a blank group field clears the company field to NULL instead of
                        ' copying.
                        If configFiscalGrupoDeEmpresa.GetColumn("CodigoArb_cfge") & "" <> "" Then
                            empresaFiscalInfo.CodigoArb_efisc = CStr(configFiscalGrupoDeEmpresa.GetColumn("CodigoArb_cfge"))
                        Else
                            empresaFiscalInfo.SetColumnNull("CodigoArb_efisc")
                        End If

                        empresaFiscalInfo.RegTributario_efisc = configFiscalGrupoDeEmpresa.RegimeTributario_cfge
                        ' A regime above 2 forces the ECD obligation off. For example, regime 3
                        ' leaves it False even if the contábil section set it True.
                        If configFiscalGrupoDeEmpresa.RegimeTributario_cfge > 2 Then empresaFiscalInfo.IndObrigatoriedadeECD_efisc = False
                        ' The Simples credit rate is 0 for regimes 0 and 1. From regime 2 upward
                        ' it takes AliquotaSimples_cfge through MetodosGerais.Dbl.
                        empresaFiscalInfo.PorcCreditoSimplesNacional_efisc = If(configFiscalGrupoDeEmpresa.RegimeTributario_cfge < 2, 0, MetodosGerais.Dbl(configFiscalGrupoDeEmpresa.GetColumn("AliquotaSimples_cfge")))

                        If configFiscalGrupoDeEmpresa.GetColumn("OpcaoSimples_cfge") & "" <> "" Then
                            ' The group option is shifted by one for the company column, so 0 is
                            ' stored as 1. Only this field marks the Empresas row as changed.
                            empInfo.OptSimples_emp = CType(configFiscalGrupoDeEmpresa.OpcaoSimples_cfge + 1, Byte)
                            empresaTeveAlteracao = True
                        End If

                        ' Each API number follows the same rule: copy when the group has a value,
                        ' otherwise set the company column to NULL.
                        If configFiscalGrupoDeEmpresa.GetColumn("NumApiEntradaServ_cfge") & "" <> "" Then
                            empresaFiscalInfo.NumApiEntradaServ_efisc = configFiscalGrupoDeEmpresa.NumApiEntradaServ_cfge
                        Else
                            empresaFiscalInfo.SetColumnNull("NumApiEntradaServ_efisc")
                        End If

                        If configFiscalGrupoDeEmpresa.GetColumn("NumApiSaidaServ_cfge") & "" <> "" Then
                            empresaFiscalInfo.NumApiSaidaServ_efisc = configFiscalGrupoDeEmpresa.NumApiSaidaServ_cfge
                        Else
                            empresaFiscalInfo.SetColumnNull("NumApiSaidaServ_efisc")
                        End If

                        If configFiscalGrupoDeEmpresa.GetColumn("NumApiEntrada_cfge") & "" <> "" Then
                            empresaFiscalInfo.NumApiEntrada_efisc = configFiscalGrupoDeEmpresa.NumApiEntrada_cfge
                        Else
                            empresaFiscalInfo.SetColumnNull("NumApiEntrada_efisc")
                        End If

                        If configFiscalGrupoDeEmpresa.GetColumn("NumApiSaida_cfge") & "" <> "" Then
                            empresaFiscalInfo.NumApiSaida_efisc = configFiscalGrupoDeEmpresa.NumApiSaida_cfge
                        Else
                            empresaFiscalInfo.SetColumnNull("NumApiSaida_efisc")
                        End If

                        If configFiscalGrupoDeEmpresa.GetColumn("NumApiSaida_cfge") & "" <> "" Then
                            empresaFiscalInfo.NumApiSaida_efisc = configFiscalGrupoDeEmpresa.NumApiSaida_cfge
                        Else
                            empresaFiscalInfo.SetColumnNull("NumApiSaida_efisc")
                        End If

                        empresaFiscalInfo.CalculoICMSDesonerado_efisc = configFiscalGrupoDeEmpresa.CalculoICMSDesonerado_cfge

                    End If

                    ' The remaining sections have no fiscal-row fields. Each one's Gravar method
                    ' writes directly for this company when the group has that section.
                    If configCapVendaGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigCapVendaNaEmpresa(empInfo.Codigo_emp, configCapVendaGrupoDeEmpresa)
                    End If
                    If configVendasGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigVendasNaEmpresa(empInfo.Codigo_emp, configVendasGrupoDeEmpresa)
                        ' The discount campaign is applied only alongside the sales section and
                        ' uses the campaign list loaded before the loop.
                        Me.GravarCampanhaDescontoPorEmpresa(empInfo.Codigo_emp, configVendasGrupoDeEmpresa, campanhaDescontoEmpresasInfo)
                    End If
                    If configFinanceiroGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigFinanceiroNaEmpresa(empInfo.Codigo_emp, configFinanceiroGrupoDeEmpresa)
                    End If
                    If configSuprimentosGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigSuprimentosNaEmpresa(empInfo.Codigo_emp, configSuprimentosGrupoDeEmpresa)
                    End If
                    If configObrasGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigObrasNaEmpresa(empInfo.Codigo_emp, configObrasGrupoDeEmpresa)
                    End If
                    If configSGQGrupoDeEmpresa.RowCount() <> 0 Then
                        Me.GravarConfigSGQNaEmpresa(empInfo.Codigo_emp, configSGQGrupoDeEmpresa)
                    End If

                    ' The Empresas row is saved only when the Simples option was copied. Otherwise
                    ' the company record is left untouched.
                    If empresaTeveAlteracao Then
                        empresas.Alter(empInfo)
                    End If
                    ' The approval sync reads the group's approval row and itself iterates every
                    ' company in the group. It therefore runs once for each company that has a
                    ' fiscal row, not just for this company.
                    Me.AtualizarConfiguracoesAprovacoesDaEmpresa(configAprovacaoGrupoDeEmpresa.GetInfoData)

                    ' A change comment is recorded for this company before its fiscal row is saved
                    ' on the next statement.
                    Me.GravarComentarioAlteracaoConfigDasEmpresas(codigoGrupoEmpresa, descricaoGrupoEmpresa, empInfo.Codigo_emp)

                    'Outras definições fiscais
                    empresaFiscal.Alter(empresaFiscalInfo)


                End If

            Next

            ' Sucesso depends only on Mensagem being blank after trimming, and no step here writes
            ' to it.
            resultado.Sucesso = (resultado.Mensagem.Trim = "")

            Return resultado

        Catch ex As Exception

            ' The exception is rethrown unchanged. Companies handled before the failure keep their
            ' new settings.
            Throw

        End Try

    End Function

#End Region

End Class
