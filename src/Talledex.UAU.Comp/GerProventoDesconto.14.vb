#Region " Imports "

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Cls
Imports Talledex.UAU.Comp.Enumeradores.ProvDesconto
Imports System.Text

#End Region

'Para manter os métodos separados por arquivos muito grande, foi utilizado partial classes

Partial Public Class GerProventoDesconto
    Implements IDisposable

#Region " P R O V E N T O S   E   D E S C O N T O S "

    ''' <summary>
    ''' Valida se evento, tem cálculo específico, por exemplo: SIND.
    ''' </summary>
    ''' <param name="CodRubrica"></param>
    ''' <param name="HoraExtraDSR"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Se tiver cálculo específico, não deve entrar no cálculo padrão de Provento/Desconto,
    ''' porque na tabela FuncProgAtual não conterá cód de Provento/Desconto, onde o cálculo está 
    ''' amarrado a Sindicatos, Config.Gerais ou qualquer outro local fora da tabela FuncProgAtual. 
    '''
    ''' Rubrica config geral; falta:1044-1045; insal:125; peric:124
    ''' </remarks>
    Public Function ValidaSeEventoPossuiCalculoEspecifico(CodRubrica As Integer,
                                                          HoraExtraDSR As String,
                                                          Optional ByVal CodFaltasSind As Object = Nothing,
                                                          Optional ByVal CodPesSind As Integer = 0) As Boolean
        Dim strSql As New StringBuilder
        Dim da As New PrdSrv
        ' prov supplies the item codes compared in the long Select Case below.
        Dim prov As New EnProventoDesconto

        ' The result stays False unless one of the checks below sets it.
        ValidaSeEventoPossuiCalculoEspecifico = False

        'SELECT SIND

        With strSql

            .Append("SELECT SindContribuicao.CodProvDesc_SindCont ")
            .Append(vbNewLine)

            .Append("   FROM   SindContribuicao  ")
            .Append(vbNewLine)

            ' The join keeps only contributions that have a SindContMes row with the same CodPes,
            ' Tipo and TipoDecTerc values. A contribution without such a row does not count.
            .Append("          INNER JOIN SindContMes   ")
            .Append(vbNewLine)
            .Append("          ON SindContMes.CodPes_ContMes = SindContribuicao.CodPes_SindCont   ")
            .Append(vbNewLine)
            .Append("          AND SindContMes.Tipo_ContMes = SindContribuicao.Tipo_SindCont   ")
            .Append(vbNewLine)
            .Append("          AND SindContMes.TipoDecTerc_ContMes = SindContribuicao.TipoDecTerc_SindCont ")
            .Append(vbNewLine)

            'SindCont.CodPesSind
            If CodPesSind <> 0 Then
                .Append("WHERE SindContribuicao.CodPes_SindCont = " & CodPesSind)
                .Append(vbNewLine)
            Else
                .Append("WHERE SindContribuicao.CodPes_SindCont <> 0 ")
                .Append(vbNewLine)
            End If

            ' This filter applies in both branches above, so the union check always concerns this
            ' rubric only.
            .Append(" AND CodProvDesc_SindCont = " & CodRubrica)
            .Append(vbNewLine)

        End With

        ' BOF is False only when the recordset has a row. Any union contribution using this rubric
        ' therefore returns True at once and skips the configuration queries and the HoraExtraDSR
        ' check.
        If Not da.LoadSqlRecordset(strSql.ToString).BOF Then

            'Uma vez que existe evento com cálculo específico, deve setar a Rubrica com o cód. 3001
            ValidaSeEventoPossuiCalculoEspecifico = True

            Exit Function
        End If

        'Rubricas de: Faltas, Insal e Peric (CodFaltasSind)
        ' 0   FaltasSindJustificadas
        ' 1   FaltasSindNaoJustificadas
        ' 2   FaltasSindRemuneradas
        ' 3   ConfigAssiduidadeSindicato
        ' 4   ConfigInsalubridadeSindicato
        ' 5   ConfigPericulosidadeSindicato
        ' 6   ConfigFaltasNaoConsiderarProLabore

        If IsNothing(CodFaltasSind) Then
            ' This array is built only when the caller passes nothing. Column 0 holds the row
            ' index and column 1 holds a rubric code that starts at 0. Only rows 3, 4 and 5 are
            ' filled below, so rows 0, 1, 2 and 6 stay 0 for the rest of the call. A value passed
            ' by the caller is read late-bound below, so it must accept two indexes for rows 0 to
            ' 6 and column 1.
            CodFaltasSind = {{0, 0}, {1, 0}, {2, 0}, {3, 0}, {4, 0}, {5, 0}, {6, 0}}

            ' The builder still holds the union query, so each block clears it before appending.
            With strSql

                'SELECT AssiduidadeSindicato
                .Clear()

                .Append("SELECT Valor_cfg FROM ConfigGerais")
                .Append(vbNewLine)
                ' In LIKE the underscore matches exactly one character, so only setting names with
                ' at least one character after AssiduidadeSindicato match. The two queries below
                ' follow the same pattern.
                .Append("WHERE Configuracao_cfg LIKE '%AssiduidadeSindicato_%' ")
                .Append(vbNewLine)
                ' The integer code is compared as quoted text against Valor_cfg, so rubric 125 is
                ' sent as '125'.
                .Append("AND Valor_cfg = '" & CodRubrica & "'")
                .Append(vbNewLine)

            End With

            If Not da.LoadSqlRecordset(strSql.ToString).BOF Then
                ' The code is stored so the Select Case below can recognise this rubric. It stays
                ' 0 when no setting holds the code.
                CodFaltasSind(3, 1) = CodRubrica
            End If

            With strSql

                'SELECT InsalSind 
                .Clear()

                .Append("SELECT Valor_cfg FROM ConfigGerais")
                .Append(vbNewLine)
                .Append("WHERE Configuracao_cfg LIKE '%InsalubridadeSindicato_%' ")
                .Append(vbNewLine)
                .Append("AND Valor_cfg = '" & CodRubrica & "'")
                .Append(vbNewLine)

            End With

            If Not da.LoadSqlRecordset(strSql.ToString).BOF Then
                CodFaltasSind(4, 1) = CodRubrica
            End If

            With strSql

                'SELECT PericSind
                .Clear()

                .Append("SELECT Valor_cfg FROM ConfigGerais")
                .Append(vbNewLine)
                .Append("WHERE Configuracao_cfg LIKE '%PericulosidadeSindicato_%' ")
                .Append(vbNewLine)
                .Append("AND Valor_cfg = '" & CodRubrica & "'")
                .Append(vbNewLine)

            End With

            If Not da.LoadSqlRecordset(strSql.ToString).BOF Then
                CodFaltasSind(5, 1) = CodRubrica
            End If

        End If


        ' The values S, A, H and T return True for any rubric. The code lists below are consulted
        ' only for other values, including an empty string.
        Select Case HoraExtraDSR

            Case "S", "A", "H", "T"
                'Se hora extra tiver da config do DSR ou Rubrica de Hora Extra normal a demais rubricas constam origem de Sindicato que estão sendo
                'verificadas pelo código da Rubrica e não pelo valor, por enquanto não passar como verdadeiro para validar se tem origem Sindicato            
                'que havendo configuração para depois Inserir no FuncProgAtual

                ValidaSeEventoPossuiCalculoEspecifico = True

            Case Else

                Select Case CodRubrica

                    ' Matching a code here leaves the result False, so attendance, unhealthy-work
                    ' and hazard pay items found in ConfigGerais stay out of the special-rule
                    ' list. Case clauses are tested top to bottom, so a code that is both here and
                    ' in the long list below still returns False. Example: if 125 is stored as an
                    ' InsalubridadeSindicato value, row 4 holds 125 and CodRubrica 125 stops here.
                    Case CodFaltasSind(3, 1), CodFaltasSind(4, 1), CodFaltasSind(5, 1)

                    Case Else

                        ' A code found in this list, including the bare numeric codes, returns
                        ' True. Such an item does not go through the standard item calculation.
                        ' Rows 0, 1, 2 and 6 of CodFaltasSind are compared here as well.
                        Select Case CodRubrica

                            Case prov.RPA.Codigo, prov.DifHorasAviso.Codigo, prov.DescArt480.Codigo, prov.DiaSalarioFerias.Codigo, prov.SalarioBase.Codigo, prov.SalarioHora.Codigo,
                                 prov.SalarioHorista.Codigo, prov.EmprestimoFolha.Codigo, prov.DescAdiantamentoQuinzenal.Codigo, prov.DsrComissoes.Codigo, prov.DsrHoraExtra.Codigo,
                                 prov.SalarioFamiliaAnterior.Codigo,
                                 prov.InssRescisaoMesAnterior.Codigo, prov.PensaoAlimenticiaFeriasFolha.Codigo, prov.PensaoAlimenticia.Codigo, prov.PensaoAlimenticia13Sal.Codigo,
                                 prov.Comissoes.Codigo, prov.DifComissao.Codigo, prov.DsrTarefa.Codigo, prov.PensaoAlimenticiaFerias.Codigo, prov.BolsaAuxilio.Codigo, prov.Quinquenio.Codigo,
                                 prov.DsrHorasDiurnas.Codigo, prov.CCTClaus39_2001.Codigo, prov.ContribuicaoRetributiva.Codigo,
                                 prov.PensaoAlimenticiaAnterior.Codigo, prov.EstabilidadeProvisoria.Codigo, prov.DevolucaoFaltas.Codigo, prov.TaxaConvecaoColetiva.Codigo, prov.GozoFeriasLicenca.Codigo,
                                 prov.LicencaAcidenteTrabalhoInformado.Codigo, prov.GratificacaoFuncao.Codigo, prov.GozoLicenca.Codigo, prov.DifInsalubridade.Codigo, prov.DevolucaoValeTransporte.Codigo,
                                 prov.AjusteCustoRescisao.Codigo, prov.DevLicencaHorista.Codigo, prov.MediaDsrFeriasProporcional.Codigo, prov.MediaFeriasProporcional.Codigo,
                                 prov.MediaDsrFeriasIndenizado.Codigo, prov.MediaFeriasIndenizado.Codigo, prov.MediaDsrFeriasAPIndenizado.Codigo, prov.MediaFeriasAPIndenizado.Codigo,
                                 prov.MediaDsrFeriasDobrado.Codigo, prov.MediaFeriasDobrado.Codigo, prov.MediaDsrTercoFeriasProporcional.Codigo, prov.MediaTercoFeriasProporcional.Codigo, prov.MediaDsrTercoFeriasIndenizado.Codigo, prov.MediaTercoFeriasIndenizado.Codigo,
                                 prov.MediaDsrTercoFeriasAPIndenizado.Codigo, prov.MediaTercoFeriasAPIndenizado.Codigo,
                                 prov.MediaDsrTercoFeriasDobrado.Codigo, prov.MediaTercoFeriasDobrado.Codigo,
                                 prov.MediaDsrTerco13SalProporcional.Codigo, prov.Media13SalProporcional.Codigo, prov.MediaDsrTerco13SalIndenizado.Codigo, prov.Media13SalIndenizado.Codigo,
                                 prov.MediaDsrAvisoPrevio.Codigo, prov.MediaAvisoPrevio.Codigo, prov.MediaDsrAvisoPrevioTempoServico.Codigo, prov.MediaAvisoPrevioTempoServico.Codigo,
                                 prov.FuncaoComissionada.Codigo, prov.AdicionalNoturno20.Codigo, prov.AdicionalTercoFerias.Codigo, prov.Tarefa.Codigo, prov.Adicional20.Codigo,
                                 prov.AdicionaNoturnoMesAnterior.Codigo, prov.Abono5Dias.Codigo, prov.AbonoPecuniario.Codigo, prov.PremioPermanencia.Codigo, prov.DescontoRemuneracaoFerias.Codigo,
                                 prov.ProLabore.Codigo, prov.Ipasgo.Codigo, prov.RemuneracaoFerias.Codigo, prov.AtestadoMedico.Codigo, prov.SaldoDevedor.Codigo, prov.DifDecTerSalario.Codigo,
                                 prov.Lei7238Dissidio.Codigo, prov.InssInformado.Codigo, prov.IRInformado.Codigo, prov.TaxaConvecaoColetiva2015.Codigo,
                                 prov.DescontoAdiantamento13Sal.Codigo, prov.DevolucaoAdiantamentoFerias.Codigo, prov.DevolucaoProventos.Codigo, prov.EmprestimosSicoob.Codigo,
                                 prov.ContribSindical.Codigo, prov.ValeRefeicao.Codigo, prov.ContribuicaoConfederativa.Codigo, prov.Abono13Sal.Codigo,
                                 prov.ValeTransporte.Codigo, prov.ValeTransporteInformado.Codigo, prov.AdicionalTempoServico.Codigo, prov.InssFeriasInformado.Codigo, prov.HoraExtra65.Codigo, prov.SeguroVida.Codigo,
                                 prov.SaldoSalarioRescisao.Codigo, prov.AdicionalTercoFeriasRescisao.Codigo, prov.FgtsArtigo22.Codigo,
                                 prov.IndenizacaoContratoExperienciaArt479.Codigo, prov.SalarioFamiliaRescisao.Codigo, prov.AvisoPrevioIndenizado.Codigo,
                                 prov.DecTercSalarioRescisao.Codigo, prov.IndenizacaoArt477.Codigo, prov.FeriasIndenizadasRescisao.Codigo, prov.FeriasProporcionaisRescisao.Codigo,
                                 prov.DifDecTercSalarioRescisao.Codigo, prov.AvisoPrevioTrab.Codigo, prov.FgtsQuitacao.Codigo, prov.AvisoPrevioDesconto.Codigo,
                                 prov.DifFeriasProporcionaisRescisao.Codigo, prov.FgtsMesAnterior.Codigo,
                                 prov.DecTercSalarioIndenizacaoRescisao.Codigo, prov.DifDecTercSalarioIndenizacaoRescisao.Codigo, prov.DifFeriasIndenizadasRescisao.Codigo, prov.IndenizacaoTempoServico.Codigo,
                                 prov.InssRescisao.Codigo, prov.IrrfRescisao.Codigo, prov.DevolucaoAdiantamentoDecTercSalarioRescisao.Codigo, prov.FeriasRescisaoAnterior.Codigo,
                                 prov.InssSobreDecTercSalarioRescisao.Codigo, prov.InssFeriasRescisao.Codigo,
                                 prov.DifRemuneracaoFerias.Codigo, prov.DifAdiconalTercoFerias.Codigo, prov.DifInssFerias.Codigo, prov.DifIrrfFerias.Codigo, prov.DifMediaSobreFerias.Codigo,
                                 prov.DifAbonoPecuniario.Codigo, prov.DifAdicionalTercoSobreAbonoFerias.Codigo, prov.DescansoIndenizado.Codigo, prov.AtestadoMedicoVlr.Codigo,
                                 prov.DifAbono5Dias.Codigo, prov.DifLicencaRemunerada.Codigo, prov.DifDevolucaoAdiantamentoFerias.Codigo, prov.DifDescontoRemuneracaoFerias.Codigo,
                                 prov.DifPensaoAlimenticiaFerias.Codigo,
                                 prov.EmprestimoFerias.Codigo, prov.DevolucaoEmprestimoFerias.Codigo, 422, prov.AdicionalTercoFeriasIndenizadasRescisao.Codigo, prov.SaldoBolsaAuxilioRescisao.Codigo,
                                 prov.FeriasAvisoPrevioIndenizado.Codigo, prov.AdicTercoFeriasAvisoPrevioIndenizado.Codigo, 524, 532, prov.DiasUteisTrabalhadosHorista.Codigo, prov.AdicNoturno30HorasMensais.Codigo,
                                 prov.Adiantamento.Codigo,
                                 prov.FaltasInformada.Codigo, prov.AdicionalMesAnterior.Codigo, prov.AdicNoturno20Salario.Codigo, prov.Faltas100.Codigo, 852,
                                 prov.FeriasMensalistaRescisaoInformado.Codigo, prov.FeriasHoristaRescisaoInformado.Codigo, prov.AbonoFeriasRescisaoInformado.Codigo, prov.SalarioFamilia.Codigo,
                                 prov.AjusteAtualProv.Codigo, prov.ArredondamentoAdiantamentoProv.Codigo, prov.ArredondamentoAdiantamentoDesc.Codigo, prov.PrimeiraParcela13Sal.Codigo,
                                 prov.DecTercSalario.Codigo, prov.TerceiraParcela13Sal.Codigo, prov.Inss13Sal.Codigo,
                                 prov.AjusteAnteriorDesconto.Codigo, prov.AjusteAnteriorProvento.Codigo, prov.ArredondamentoFerias.Codigo, prov.AdicionalTercoFeriasRescisaoInformado.Codigo,
                                 prov.DiferencaINSSFerias.Codigo, prov.Irrf13Sal.Codigo, prov.GratificacaoAdicFerias.Codigo, prov.LicencaRemunerada.Codigo, 926, prov.DiferencaINSSEOuAntecipFerias.Codigo,
                                 prov.INSS.Codigo, prov.InssFerias.Codigo, prov.AdicTercoAbonoFerias.Codigo, prov.MediaSobreFerias.Codigo, prov.IRRF.Codigo, prov.FeriasDobro.Codigo, prov.IrrfFeriasRescisao.Codigo,
                                 prov.IrrfProlabore.Codigo,
                                 prov.FeriasDobro.Codigo, prov.AdicTercoFeriasDobro.Codigo, 952,
                                 prov.FaltasMesAnterior.Codigo, 955, prov.FeriasIndenizadasRescisaoAnterior.Codigo, prov.AdicionalTercoFeriasIndenizadasRescisaoAnterior.Codigo, prov.DevSalarioMaternidade.Codigo,
                                 prov.DespesasMedicasIR.Codigo, prov.InssOutrasEmpresas.Codigo, prov.BaseInssOutrasEmpresas.Codigo, prov.INSSProLaboreRPA.Codigo, prov.AbonoSalarial.Codigo,
                                 prov.DecTercSalarioLicencaMaternidade.Codigo, prov.DevolucaoDecTercSalarioLicencaMaternidade.Codigo, prov.DecTercSalarioLicencas.Codigo, prov.DevolucaoDecTercSalarioLicencas.Codigo, prov.PrimeiraParcela13SalLicMaternidade.Codigo, prov.DescontoAdiantamento13SalLicMaternidade.Codigo,
                                 CodFaltasSind(0, 1), CodFaltasSind(1, 1), CodFaltasSind(2, 1), CodFaltasSind(6, 1), prov.FeriasDobroRescisao.Codigo, prov.AdicTercoFeriasDobroRescisao.Codigo,
                            prov.RemuneracaoDiasAfastamentoMensalista.Codigo, prov.RemuneracaoDiasAfastamentoHorista.Codigo, prov.RemuneracaoDiasAfastamentoRPA.Codigo, prov.RemuneracaoDiasAfastamentoProlabore.Codigo,
                            prov.RemuneracaoDiasAfastamentoEstagiario.Codigo, prov.RemuneracaoDiasAfastamentoTarefa.Codigo, prov.SalarioMaternidadeEmpCidada.Codigo, prov.AntecipacaoRemuneracaoFerias.Codigo,
                            prov.AntecipacaoAdicionalUmTercoFerias.Codigo, prov.Antecipacao13Salario.Codigo, prov.AntecipacaoIndenizacaoCompensatoriaFGTS.Codigo, prov.AntecipacaoIndenizacaoCompensatoriaFGTS13.Codigo,
                            prov.AntecipacaoDesc13Salario.Codigo, prov.AntecipacaoDescRemuneracaoEUmTercoFerias.Codigo, prov.AjudaCompensatoriaMP936.Codigo,
                            prov.IndenizacaoRescisoriaMP936.Codigo, prov.RemuneracaoDiasAfastamentoCovid19.Codigo, prov.AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo, prov.DescontoSimplificadoMensal.Codigo,
                            prov.AntecipacaoDescRemuneracaoEUmTercoFeriasFolha.Codigo, prov.AdicionalTercoFeriasFolha.Codigo, prov.ArredondamentoFeriasFolha.Codigo, prov.AbonoPecuniarioFolha.Codigo, prov.DescontoRemuneracaoFeriasFolha.Codigo, prov.RemuneracaoFeriasFolha.Codigo, prov.EmprestimoFeriasFolha.Codigo, prov.DevolucaoEmprestimoFeriasFolha.Codigo, prov.GratificacaoAdicFeriasFolha.Codigo, prov.LicencaRemuneradaFolha.Codigo,
                            prov.InssFeriasFolha.Codigo, prov.AdicTercoAbonoFeriasFolha.Codigo, prov.IrrfFeriasFolha.Codigo, prov.FeriasDobroFolha.Codigo, prov.AdicTercoFeriasDobroFolha.Codigo,
                            prov.PrimeiraParcela13SalFolha.Codigo, prov.DevolucaoAcidenteTrabalho13SalFolha.Codigo, prov.AcidenteTrabalho13SalFolha.Codigo,
                            prov.DecTercSalarioLicencasFolha.Codigo, prov.DevolucaoDecTercSalarioLicencasFolha.Codigo,
                            prov.PrimeiraParcela13SalLicMaternidadeFolha.Codigo
                                ValidaSeEventoPossuiCalculoEspecifico = True
                        End Select

                End Select

        End Select

    End Function


    ''' <summary>
    ''' Retorna o códigos de eventos separador por vírgula ou outro tipo de separador.
    ''' </summary>
    ''' <param name="tipoEvento"></param>
    ''' <param name="bln937"></param>
    ''' <param name="separador"></param>
    ''' <returns></returns>
    ''' <remarks>Criado para o fornecimento de dados por meio de WebAPI</remarks>
    Public Function GetEventosFixos(tipoEvento As Byte, Optional bln937 As Boolean = False, Optional separador As String = ",") As String
        ' The items and the effect of bln937 are decided by ObterListaEventosFixos. This method
        ' only joins the result.
        Dim listaEventos As List(Of String) = ObterListaEventosFixos(tipoEvento, bln937)

        ' String.Join with an empty list returns an empty string. Example: codes 1, 2 and 3 with
        ' the default separator give "1,2,3".
        GetEventosFixos = String.Join(separador, listaEventos)
    End Function

    ''' <summary>
    ''' '''Valida se um Provento ou Desconto é Fixo ou Variável.
    ''' '''Validacao para eventos fixos informativos do sistema, onde eles possui dois
    ''' '''registros em lançamentos, “só valor” e “só cod. fixo”
    ''' '''Provento fixo e desconto fixo não pode ser informado com valor.
    ''' '''Esse registro com o codigo do fixo tem como finalidade ou:
    ''' '''se for de lançamento em ProLabore entrar nas rotinas de Provisão de Rescisao,
    ''' '''ou mudanca de categoria do funcionario ou Rotina de servidor publico.
    ''' '''O Provento/Desconto “so valor” quando tem o cod de evento fixo informativo,
    ''' '''tem a finalidade de calcular o evento desejavel para calcular a folha ou rescisão
    ''' '''Ex.: Dias uteis trabalhados, ao gerar MLONLINE, quando lança Licenca por 1 dia em ProLabore.
    ''' '''
    ''' '''Esse cód. evento é considerado fixo para que possa ser retirado na mudança de
    ''' '''categoria do funcionário, com a nova configuração do calculo de pro-labore assalariado.
    ''' '''
    ''' '''Lembrando que no calculo de dias trabalhados (geração do licença remunerada) a verificação
    ''' '''deve ser feita pelo cód de Licença Remunerada e não pelo Dias trabalhados, pois quem verifica
    ''' '''se o lançamento de prolabore possui ou não licença remunerada é o cálculo de Dias Uteis Trabalhados
    ''' '''
    ''' '''O evento fixo com valor pode ser entrado de várias maneiras, com o parámetro FonteDados
    ''' '''Exemplo: Evento 1093 de licença remunerada de Prolabore, não é codificado como fixo, para 
    ''' '''que possa ser entrado no lançamento com valor, mas se for entrado o evento fiso com valor,
    ''' '''pode gerar distorções,
    ''' '''
    ''' '''TODO AQUELE PROVENTO OU DESCONTO POR DEFAULT SÓ É EDITÁVEL PELA ORIGEM DO SISTEMA, ELES
    ''' '''PODEM SER ORIGEM DO USUÁRIO QUANDO ALTERADOS OS CAMPOS PERMITE ACUMULADO, FIXO E GRADE.
    ''' '''
    ''' '''O cálculo dos mesmos é feito pelo pessoal do cálculo padrão do P/D ou então por outra origem
    ''' '''olhar rotina AtestadoSubstruir
    ''' '''
    ''' '''POR ISSO QUE NA TABELA SISTEMA, NAINCLUSAO DO EVENTO ELE PEGA O VALOR DO CODIGO DELE
    ''' '''NO PROVDESC E IDENTIFICA SE É EDITAVEL QUANDO EVENTO 0 E NAO EDITAVEL QUANDO EVENTO 1
    ''' '''TRAZENDO VALOR NA DESCRICAO DA TABELA
    ''' '''
    ''' Inclusão do evento nas tabelas de Sistema e limpeza das tabelas para migração de evento.
    '''
    ''' Tabela: Sistema.Valor pegue da tabela ProvDesc onde CodProvDesc_PD = Sistema.Evento 
    ''' Boolean
    ''' </summary>
    ''' <param name="rubrica"></param>
    ''' <param name="empresa"></param>
    ''' <param name="funcionario"></param>
    ''' <returns></returns>
    Public Function SeEventoFixoEInformativoSistema(rubrica As Integer, empresa As Integer, funcionario As Integer) As Boolean
        Dim query As New StringBuilder
        Dim da As New Talledex.UAU.Repositorio.ProvDesc
        Try

            With query
                'Tipo de Provento/Desconto.
                If empresa = 0 And funcionario = 0 Then
                    .AppendLine("   Select CodProvDesc_PD")
                    .AppendLine("   FROM ProvDesc ")
                    .AppendLine("   WHERE   Tipo_PD In ('I', 'T') AND Fixo_PD = 0  ")
                    .AppendLine(String.Format("          AND CodProvDesc_PD = {0}", rubrica))
                ElseIf empresa > 0 And funcionario = 0 Then
                    .AppendLine("   SELECT CodProvDesc_PDEmp")
                    .AppendLine("   FROM ProvDescEmp ")
                    .AppendLine("   WHERE   Tipo_PDEmp IN ('I', 'T') AND Fixo_PDEmp = 0  ")
                    .AppendLine(String.Format("          AND CodProvDesc_PDEmp = {0}", rubrica))
                    .AppendLine("          AND CodEmp_PDEmp = @Empresa")
                Else
                    .AppendLine("   SELECT CodProvDesc_PDFunc")
                    .AppendLine("   FROM ProvDescFunc ")
                    .AppendLine("   WHERE   Tipo_PDFunc IN ('I', 'T') AND Fixo_PDFunc = 0  ")
                    .AppendLine(String.Format("          AND CodProvDesc_PDFunc = {0}", rubrica))
                    .AppendLine("          AND NumCapRH_PDFunc = @Funcionario")
                    If empresa > 0 Then .AppendLine("          AND CodEmp_PDFunc = @Empresa")
                End If

                da.LoadFromSql(query.ToString, New Collections.Specialized.ListDictionary From {
                               {UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.Int), empresa},
                               {UAUADODBUtil.CriaADODBAParameter("@Funcionario", SqlDbType.Int), funcionario}})
            End With

            ' The result is True when at least one row matched the rubric.
            SeEventoFixoEInformativoSistema = da.RowCount > 0

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            ' Nothing is handled here.
            Throw
        End Try
    End Function

#End Region

End Class
