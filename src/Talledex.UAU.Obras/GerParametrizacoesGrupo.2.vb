' Reads per-company-group configuration from several configuration tables for display and editing.
' Most public methods build one SQL text query filtered by the group code, run it through a new
' SqlClientEntity with no parameters and adCmdText, and return the resulting Recordset; two
' methods instead return a typed entity loaded by primary key. Some queries add readable CASE
' labels for numeric codes or join related tables, and one takes no group at all and lists
' discount campaigns. RetornaMensagemObrasComGrupoEstruturaPadraoPL calls
' ConsultarObrasComGrupoVincEstruturaPadraoPL, folds its rows into distinct work pairs and
' structure numbers, and builds a confirmation message, or returns an empty string when no row
' matches. Each call creates its own entity and holds no state between calls.
Imports System.Text
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Linq

Partial Public Class GerParametrizacoesGrupo

    ''' <summary>
    ''' Returns the group's fiscal settings together with the ECD flag from the contabil
    ''' configuration, with two CASE columns turning the numeric regime and Simples option codes
    ''' into labelled text.
    ''' </summary>
    Public Function ConsultarConfigTributariasPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            ' The group code is placed between quotes in the SQL text, so each single quote in it
            ' is doubled first; a code O'X becomes 'O''X' in the WHERE clause. The CASE
            ' expressions have no ELSE, so a value outside the listed codes, such as
            ' RegimeTributario_cfge = 4 or OpcaoSimples_cfge = 0, gives a NULL description. The
            ' LEFT JOIN keeps the fiscal row when the group has no ConfigContabilGrupoDeEmpresa
            ' row, and ObrigarEscrituracaoECD_ccep is then NULL.
            bnd.Append(String.Format("SELECT RegimeTributario_cfge,
                                CASE WHEN RegimeTributario_cfge = 0 THEN '0 - Lucro real' 
                                     WHEN RegimeTributario_cfge = 1 THEN '1 - Lucro presumido'  
                                     WHEN RegimeTributario_cfge = 2 THEN '2 - Simples nacional' 
                                     WHEN RegimeTributario_cfge = 3 THEN '3 - Simples nacional - excesso de sublimite' END AS DescRegimeTributario,
                                AliquotaSimples_cfge,
                                OpcaoSimples_cfge,
                                CASE WHEN OpcaoSimples_cfge = 1 THEN '1 - Não optante' 
                                     WHEN OpcaoSimples_cfge = 2 THEN '2 - Optante pelo simples'  
                                     WHEN OpcaoSimples_cfge = 3 THEN '3 - Optante com faturamento anual acima de R$ 1.200.000,00' 
                                     WHEN OpcaoSimples_cfge = 4 THEN '4 - Produtor rural com faturamento anual acima de R$ 1.200.000,00'
                                     WHEN OpcaoSimples_cfge = 5 THEN '5 - Não optante, com liminar na justiça'
                                     WHEN OpcaoSimples_cfge = 6 THEN '6 - Optante, com liminar na justiça' END AS DescOpcaoSimples, 
                                DataInclusaoSimples_cfge,
                                ValMinINSS_cfge,
	                            ValMinIRRF_cfge,
	                            ValMinPIS_cfge,
	                            ValMinCOFINS_cfge,
	                            ValMinCSLL_cfge,
	                            ValMinISS_cfge,
	                            ValMinCSRF_cfge,
                                CodGrpEmp_cfge,
                                ObrigarEscrituracaoECD_ccep,
                                CalculoICMSDesonerado_cfge 
                           FROM ConfigFiscalGrupoDeEmpresa
                      LEFT JOIN ConfigContabilGrupoDeEmpresa
                             ON CodGrpEmp_cfge = CodGrpEmp_ccep
                          WHERE CodGrpEmp_cfge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            ' Parameters stay Nothing because the only value is already inlined in the query text.
            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            ' adCmdText marks the command as plain SQL text rather than a table or stored
            ' procedure name.
            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so callers see the failure from LoadSqlRecordset unchanged.
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Reads the quality settings of ConfigSGQGrupoDeEmpresa for one group; when the group has no
    ''' row in that table the query matches nothing.
    ''' </summary>
    Public Function ConsultarConfigQualidadePorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT GerarComentAltPessoa_csep,
	                            FVS_csep,
	                            FVM_csep,
	                            AvaliacaoFornecedor_csep,
                                CodGrpEmp_csep
                           FROM ConfigSGQGrupoDeEmpresa  
                          WHERE CodGrpEmp_csep = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the CAP configurations of the group with each CAP code's description from the CAP
    ''' table.
    ''' </summary>
    Public Function ConsultarConfigCAPVendaPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            ' The INNER JOIN drops any configuration row whose CAP_ccvge has no matching
            ' Codigo_cger in CAP, so a group can hold rows in ConfigCapVendaGrupoDeEmpresa that
            ' this query does not return.
            bnd.Append(String.Format("SELECT NumConfig_ccvge,
	                            ConfiguracaoCap_ccvge,
	                            CAP_ccvge,
                                Desc_cger,
	                            CodGrpEmp_ccvge
                           FROM ConfigCapVendaGrupoDeEmpresa  
                          INNER JOIN CAP
                             ON CAP.Codigo_cger = ConfigCapVendaGrupoDeEmpresa.CAP_ccvge
                          WHERE CodGrpEmp_ccvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' SELECT * makes the returned columns follow the current definition of
    ''' ConfigAprovacaoGrupoDeEmpresa, so a renamed or removed column there changes what callers
    ''' reading by field name receive.
    ''' </summary>
    Public Function ConsultarConfigAprovacoesPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT *
                           FROM ConfigAprovacaoGrupoDeEmpresa  
                          WHERE CodGrpEmp_caep = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads only the reservation flags from ConfigVendasGrupoDeEmpresa; several methods below read
    ''' other column subsets of the same table and group row.
    ''' </summary>
    Public Function ConsultarConfigReservaVendaPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT ReservarComProposta_cvge,
                                ConfirmarReservaAluguelComTaxa_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' DiasExpiracaoBoletoProposta_cvge is also returned by
    ''' ConsultarConfigBoletosVendasPorGrupoEmp, so a change to that column touches both queries.
    ''' </summary>
    Public Function ConsultarConfigPropostaVendaPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT UmaPropostaPorUnidade_cvge,
                                DiasExpiracaoBoletoProposta_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the general sales settings of the group, including NumCampanhaDesconto_cvge, from
    ''' the same ConfigVendasGrupoDeEmpresa row used by the reservation, proposal, commission,
    ''' boleto and renegotiation readers.
    ''' </summary>
    Public Function ConsultarConfigVendasPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT ReceberParcialParcelaOrigem_cvge,
                                MntParcelaEmBanco_cvge,
                                MesAposCorrecaoResiduo_cvge,
                                FreqPadraoVendaRapida_cvge,
                                StatusPersonCancelaVenda_cvge,
                                NumCampanhaDesconto_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes no group: it lists number and description of every CampanhaDesconto row whose
    ''' ConfiguracaoPorEmpresa_dc is 1 and AtInat_cd is 0. The text is constant, so nothing needs
    ''' quoting.
    ''' </summary>
    Public Function ConsultarCampanhasDescontosEmpresas() As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append("SELECT Num_cd, Descr_cd  FROM CampanhaDesconto WHERE ConfiguracaoPorEmpresa_dc = 1 AND AtInat_cd = 0 ")

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the two commission flags of the group from ConfigVendasGrupoDeEmpresa.
    ''' </summary>
    Public Function ConsultarConfigComissaoVendasPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT VendaEstruturaComissao_cvge,
                                AlterarComissaoDuranteLanc_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The widest of the sales readers; ControlarDiasCarenciaDesconto_cvge and
    ''' DiasCarenciaDescBoletoAvulso_cvge also appear in the standalone boleto query,
    ''' PermitirBoletoRenegociadoWeb_cvge in the renegotiation query and
    ''' DiasExpiracaoBoletoProposta_cvge in the proposal query.
    ''' </summary>
    Public Function ConsultarConfigBoletosVendasPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT ExcluirBoletoAoGerarNovo_cvge,
                                NaoMostarParcelaEmBanco_cvge,
                                NaoReenviarParcelasEmBanco_cvge,
                                BoletoSomenteComIdxLancado_cvge,
                                TaxaDeBoleto_cvge,
                                DescMoraAlteracaoVencBol_cvge,
                                DiasParaDescAposVencimento_cvge,
                                PorcentDescMulta_cvge,
                                PorcentDescJuros_cvge,
                                PermitirBoletoRenegociadoWeb_cvge,
                                ControlarDiasCarenciaDesconto_cvge,
                                DiasCarenciaDescBoletoAvulso_cvge,
                                DiasExpiracaoBoletoVenda_cvge,
                                DiasExpiracaoBoletoProposta_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the standalone boleto settings; two of its three setting columns overlap with
    ''' ConsultarConfigBoletosVendasPorGrupoEmp.
    ''' </summary>
    Public Function ConsultarConfigBoletosAvulsoPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT EditarDescontoBoletoAvulso_cvge,
                                ControlarDiasCarenciaDesconto_cvge,
                                DiasCarenciaDescBoletoAvulso_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the renegotiation settings, including the approval level and
    ''' PermitirBoletoRenegociadoWeb_cvge, from the group's sales configuration row.
    ''' </summary>
    Public Function ConsultarConfigRenegociacaoVendaoPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT AlcadaAprovRenegociacao_cvge,
                                NumeroParcelaManutencao_cvge,
                                PermitirBoletoRenegociadoWeb_cvge,
                                NaoUtilizarAprovacaoMntVendas_cvge,
                                CodGrpEmp_cvge
                           FROM ConfigVendasGrupoDeEmpresa  
                          WHERE CodGrpEmp_cvge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the financial settings with a CASE label for RetencaoEmProcessoPor_cfge; only 0, 1
    ''' and 2 are labelled, so any other stored value gives a NULL DescRetencaoEmProcesso.
    ''' </summary>
    Public Function ConsultarConfigFinanceiroPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            ' The five cheque columns listed here are the same ones
            ' ConsultarConfigChequePorGrupoEmp selects from this table.
            bnd.Append(String.Format("SELECT ControlarDesembolsoMesObra_cfge,
                                CasasDecimaisPreco_cfge,
                                DiasMinPagamento_cfge,
                                ImprimirSegViaPagamento_cfge,
                                ControlarRetencaoContratual_cfge,
                                InformarDiffValorProcNotaFiscal_cfge,
                                RetencaoEmProcessoPor_cfge,
                                CASE WHEN RetencaoEmProcessoPor_cfge = 0 THEN '0 - Nenhum' 
                                     WHEN RetencaoEmProcessoPor_cfge = 1 THEN '1 - Parâmetros de desconto'  
                                     WHEN RetencaoEmProcessoPor_cfge = 2 THEN '2 - Código de serviço fiscal' END AS DescRetencaoEmProcesso,
                                CidadeImpressaoCheque_cfge,
                                ImpressoraCheque_cfge,
                                PortaComunicaoCheque_cfge,
                                ImprimirDocFiscalCheque_cfge,
                                NominalCheque_cfge,
                                CodGrpEmp_cfge
                           FROM ConfigFinanceiroGrupoDeEmpresa  
                          WHERE CodGrpEmp_cfge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns only the cheque printing subset of ConfigFinanceiroGrupoDeEmpresa for the group.
    ''' </summary>
    Public Function ConsultarConfigChequePorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT CidadeImpressaoCheque_cfge,
                                ImpressoraCheque_cfge,
                                PortaComunicaoCheque_cfge,
                                ImprimirDocFiscalCheque_cfge,
                                NominalCheque_cfge,
                                CodGrpEmp_cfge
                           FROM ConfigFinanceiroGrupoDeEmpresa  
                          WHERE CodGrpEmp_cfge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the recordset readers, returns a typed ConfigFinanceiroGrupoDeEmpresa filled by
    ''' LoadByPrimaryKey with the group code as key; no SQL text is built here, so no quotes are
    ''' doubled.
    ''' </summary>
    Public Function ConsultarConfigFinanceiroPorChave(ByVal grupoEmpresa As String) As ConfigFinanceiroGrupoDeEmpresa

        ' The instance is created before the Try, so only LoadByPrimaryKey can raise inside it.
        Dim conf As New ConfigFinanceiroGrupoDeEmpresa

        Try

            conf.LoadByPrimaryKey(grupoEmpresa)

            Return conf

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gathers report options from three configuration tables in one row set for the group.
    ''' </summary>
    Public Function ConsultarConfigRelatoriosPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            ' The query starts from GruposDeEmpresa and LEFT JOINs the sales, supplies and
            ' contabil tables, so a group present in GruposDeEmpresa returns rows even when some
            ' or all of those tables lack an entry, with the missing columns NULL; a code absent
            ' from GruposDeEmpresa returns no rows.
            bnd.Append(String.Format("SELECT cvgde.OcultarPrecoExtrato_cvge,
                                cvgde.OcultarTotalExtrato_cvge,
                                cvgde.OcultarContratoExtrato_cvge,
                                csgde.ImprimirEspecOrdemCompra_csge,
                                csgde.ImprimirEspecMapa_csge,
                                csgde.ImprimirEspecPedidoCompra_csge,
                                ccgde.NaoQuebrarLinhaContabil_ccep,
                                ccgde.ImprimirUsuarioRodapeContabil_ccep,
                                ccgde.ContraPartidaExtratoRazao_ccep,
                                csgde.TituloPedido_csge,
                                csgde.TituloOrdemCompra_csge,
                                csgde.TituloMapaCotacao_csge,
                                csgde.TituloOrdemServico_csge
                           FROM GruposDeEmpresa
                      LEFT JOIN ConfigVendasGrupoDeEmpresa AS cvgde
                            ON  cvgde.CodGrpEmp_cvge = GruposDeEmpresa.Codigo_cger
                      LEFT JOIN ConfigSuprimentosGrupoDeEmpresa AS csgde
                            ON  csgde.CodGrpEmp_csge = GruposDeEmpresa.Codigo_cger
                      LEFT JOIN ConfigContabilGrupoDeEmpresa AS ccgde
                            ON  ccgde.CodGrpEmp_ccep = GruposDeEmpresa.Codigo_cger
                         WHERE  GruposDeEmpresa.Codigo_cger = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the supplies settings, including the e-mail and the observation texts for purchase and
    ''' service orders, from ConfigSuprimentosGrupoDeEmpresa.
    ''' </summary>
    Public Function ConsultarConfigSuprimentosPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT ApropriaSIFrete_csge,
                                ProjecaoRequisicaoCompra_csge,
                                ImprimirEmailUsuarioOC_csge,
                                EmailSuprimentos_csge,
                                ObsOrdemCompraEmpresa_csge,
                                ObsOrdemCompraFornec_csge,
                                ObsOrdemServicoEmpresa_csge,
                                ObsOrdemServiceFornec_csge,
                                CodGrpEmp_csge
                           FROM ConfigSuprimentosGrupoDeEmpresa  
                          WHERE CodGrpEmp_csge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the works settings of the group from ConfigObrasGrupoDeEmpresa.
    ''' </summary>
    Public Function ConsultarConfigObrasPorGrupoEmp(ByVal grupoEmpresa As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            bnd.Append(String.Format("SELECT ControlarAditivoContrato_coge,
                                ProjecaoContrato_coge,
                                ContratosVincPlanejamento_coge,
                                OrdenarPlanejamentoPorItemServ_coge,
                                ComposicaoEquipesAprovadas_coge,
                                CodGrpEmp_coge
                           FROM ConfigObrasGrupoDeEmpresa  
                          WHERE CodGrpEmp_coge = '{0}'", Replace(grupoEmpresa, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Builds the confirmation text shown before unlinking a group from planning structures: it
    ''' walks the rows of ConsultarObrasComGrupoVincEstruturaPadraoPL, keeps each distinct
    ''' company|work pair and each distinct structure number, and returns "" when no row matches.
    ''' </summary>
    Public Function RetornaMensagemObrasComGrupoEstruturaPadraoPL(ByVal empObras As String, ByVal grupo As String) As String

        Try

            ' vinc holds the pairs already seen as "Empresa|Obra " entries, each ending in a
            ' space, joined by ",  ".
            Dim vinc As String = ""
            Dim rsEstruturaPL As New Recordset()

            Dim numsPL As List(Of String) = New List(Of String)
            ' countVinc counts distinct pairs and later chooses singular or plural wording.
            Dim countVinc As Integer = 0

            rsEstruturaPL = ConsultarObrasComGrupoVincEstruturaPadraoPL(empObras, grupo)

            While (Not rsEstruturaPL.EOF)

                ' A space is put before vinc and around the candidate so a pair only matches a
                ' whole entry. With vinc = "1|10 ", the pair 1|1 is tested as " 1|1 " against "
                ' 1|10 ", finds no match and is added, while a second row for 1|10 is found and
                ' skipped.
                If ((" " & vinc).Contains(" " & rsEstruturaPL.Fields("Empresa_ppl").Value & "|" & rsEstruturaPL.Fields("Obra_ppl").Value & " ")) = False Then

                    countVinc = countVinc + 1

                    ' The separator is inserted only once vinc already holds an entry; after two
                    ' pairs vinc reads "1|10 ,  2|3 ".
                    vinc = vinc & If((vinc = "") = False, ",  ", "") & rsEstruturaPL.Fields("Empresa_ppl").Value & "|" & rsEstruturaPL.Fields("Obra_ppl").Value & " "
                End If

                ' A structure number is added only if not already in numsPL, so the list keeps
                ' first-seen order without repeats.
                If (From e In numsPL Where e = rsEstruturaPL.Fields("NumPadrao_ppl").Value).Count = 0 Then
                    numsPL.Add(rsEstruturaPL.Fields("NumPadrao_ppl").Value)
                End If

                ' The query is DISTINCT on the triple, so a pair repeats here only when it is
                ' linked to more than one structure; the checks above fold those repeats.
                rsEstruturaPL.MoveNext()
            End While

            ' vinc is tested for emptiness. The works listed in the message come from vinc,
            ' that is, from the matched rows.
            If vinc = "" Then
                ' An empty result tells the caller no work of the list is linked through this
                ' group.
                Return ""
            Else
                ' Plural wording depends on countVinc, the number of distinct pairs, not on
                ' numsPL. Rows (1,10,5), (1,10,6) and (2,3,5) give countVinc = 2, the plural
                ' texts, vinc "1|10 ,  2|3 " and "Estrutura(s): 5, 6".
                Return "O grupo " & grupo & " está vinculado em " & If(countVinc > 1, "estruturas", "estrutura") & " padrão de planejamento." & vbCrLf & vbCrLf & "Deseja excluir " & If(countVinc > 1, "os vínculos das obras", "o vínculo da obra") & " com o grupo?" & vbCrLf & vbCrLf & "Atenção!" & vbCrLf & "Se Sim: Será removido o vínculo do planejamento " & If(countVinc > 1, "das obras", "da obra") & " com as estruturas de planejamento onde o grupo estiver vinculado." & vbCrLf & vbCrLf & "Obra(s) com vínculo(s) de planejamento com estrutura(s): " & vinc & vbCrLf & "Estrutura(s): " & String.Join(", ", numsPL.ToArray)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Lists the distinct company, work and standard structure number of planning rows whose work
    ''' is in the given list and whose structure is linked to the group in
    ''' GruposDeObraPlanejamentos.
    ''' </summary>
    Public Function ConsultarObrasComGrupoVincEstruturaPadraoPL(ByVal empObras As String, ByVal grupo As String) As Recordset

        Try

            Dim entity As New SqlClientEntity
            Dim bnd As New StringBuilder
            ' The list text is passed to dbo.fn_ListEmpObr with ',' as its second argument, and
            ' the result is joined on both Empresa and obra; both inputs have single quotes
            ' doubled before being placed between quotes.
            bnd.Append(String.Format("SELECT DISTINCT PlanProd.Empresa_ppl, PlanProd.Obra_ppl, PlanProd.NumPadrao_ppl
                             FROM PlanProd
                         INNER JOIN  dbo.fn_ListEmpObr('{0}', ',') AS EMP
                         ON PlanProd.Empresa_ppl = EMP.Empresa
                         AND PlanProd.Obra_ppl = EMP.obra
                         INNER JOIN GruposDeObraPlanejamentos AS gdop
                               ON gdop.NumPpl_gop = PlanProd.NumPadrao_ppl
                         WHERE CodGrupo_gop = '{1}'", Replace(empObras, "'", "''"), Replace(grupo, "'", "''")))

            Dim parameters As ListDictionary = Nothing

            Dim query As String = bnd.ToString()
            Dim rs As Recordset

            rs = entity.LoadSqlRecordset(query, parameters, CommandTypeEnum.adCmdText)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a typed ConfigObrasGrupoDeEmpresa loaded by LoadByPrimaryKey with the group code,
    ''' the entity counterpart of ConsultarConfigObrasPorGrupoEmp.
    ''' </summary>
    Public Function ConsultarConfigObrasPorGrupoEmpresaPorChave(ByVal grupoEmpresa As String) As ConfigObrasGrupoDeEmpresa

        Try

            Dim configObras As New ConfigObrasGrupoDeEmpresa

            configObras.LoadByPrimaryKey(grupoEmpresa)

            Return configObras

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
