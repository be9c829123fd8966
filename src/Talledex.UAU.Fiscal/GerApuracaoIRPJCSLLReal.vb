' Calculates IRPJ and CSLL under the real-profit regime for a configuration, company and period,
' then saves, reads and deletes such calculations. CalcularIRPJCSLLLucroReal reads project results
' and company additions, exclusions and credits through BuscarLancamentosApuracao. It writes
' per-company and per-project rows into caller-named work tables and returns the computed header.
' Gravar then replaces any calculation saved for the same period: inside one transaction it
' inserts that header and copies the work tables named by AtribuirNomeTabelasTemp. The other
' methods run SQL through the repository classes to look up saved headers, detail rows, payment
' processes and carried losses.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

''' <summary>
''' Exposes the class, its public methods and the StatusGravacaoApuracaoIRPJCSLLReal event to COM
''' clients. Those clients follow the same call order as .NET code: set the work table names,
''' calculate, then save.
''' </summary>
<ComClass()>
Public Class GerApuracaoIRPJCSLLReal
    Implements IDisposable

#Region "Variável para as tabelas temporárias"
    ''' <summary>
    ''' Name of the per-company work table shared by CriarDetalhamentoTemporario,
    ''' ConsultarDetalhamentoAposApuracao and Gravar. It is pasted straight into SQL text, so until
    ''' AtribuirNomeTabelasTemp runs those methods build statements with no table name after FROM or
    ''' INTO, and the database rejects them.
    ''' </summary>
    Private tabTempApuracaoValor As String
    ''' <summary>
    ''' Name of the per-project work table, read only by Gravar. The calculation writes its project
    ''' rows to the table name passed to it as an argument, so a caller passes the same name both
    ''' ways for those rows to be saved.
    ''' </summary>
    Private tabTempApuracaoEmpObra As String
#End Region

#Region "Métodos"
    ''' <summary>
    ''' Stores the two work table names for later calls on this instance. It runs no SQL and does
    ''' not check that the tables exist.
    ''' </summary>
    Public Sub AtribuirNomeTabelasTemp(ByVal tempApuracaoValor As String, ByVal tempApuracaoEmpObra As String)
        Me.tabTempApuracaoValor = tempApuracaoValor
        Me.tabTempApuracaoEmpObra = tempApuracaoEmpObra
    End Sub

    ''' <summary>
    ''' Runs the calculation in three passes plus six derivation steps. The first pass sums each
    ''' configured project's result statement. The second builds one row per company with its
    ''' result, additions, exclusions and credits, and inserts it into TabApuracaoValor. The
    ''' numbered sections then derive bases, tax, surtax, amounts payable and the carried loss on
    ''' the returned header. The last pass splits the payable amounts over projects into
    ''' TabApuracaoEmpObra. Nothing reaches the permanent tables here; the returned object is what
    ''' Gravar expects.
    ''' </summary>
    Public Function CalcularIRPJCSLLLucroReal(ByVal tipoApuracao As TipoApuracao, ByVal TabApuracaoValor As String, ByVal TabApuracaoEmpObra As String, ByVal EmpresaEscrituracao As Integer, _
            ByVal codigoConfiguracao As Integer, ByVal ano As Integer, ByVal MesInicial As Integer, ByVal MesFinal As Integer, ByVal trimestre As Integer) As ApuracaoIRPJCSLLRealInfo

        Dim sqlLanc As New StringBuilder
        Dim configSPEDPisCofins As New GerConfigSPEDPisCofins

        Dim clsApuracaoReal As New Repositorio.ApuracaoIRPJCSLLReal
        Dim lsApuracaoValor As New List(Of Repositorio.ApuracaoIRPJCSLLRealValorInfo)
        Dim infoApuracaoValor As Repositorio.ApuracaoIRPJCSLLRealValorInfo
        Dim lsApuracaoEmpObra As New List(Of ApuracaoIRPJCSLLRealEmpObraInfoExt)
        Dim infoApuracaoEmpObra As ApuracaoIRPJCSLLRealEmpObraInfoExt

        Dim infoIRPJCSLLLR As New Repositorio.ApuracaoIRPJCSLLRealInfo
        Dim rsLancamentos As Recordset
        Dim rsAdicExc As Recordset
        Dim rsPrejuizo As Recordset
        Dim rsDados As Recordset
        Dim resultado As New ResultadoExecucao

        Dim vlPrejuizoAnterior As Decimal = 0
        Dim vlResultadoAnteriorApuracaoTrimestral As Decimal = 0
        Dim vlBaseCalcIRPJCSLL As Decimal = 0
        Dim vlResultadoEmpresa As Decimal = 0
        Dim vlLimiteAdicionalIRPJ As Decimal = 0
        Dim vlTotBaseCalcIRPJLR As Decimal = 0
        Dim vlTotBaseCalcCSLLLR As Decimal = 0

        Dim configSPEDPisCofinsDemResultado As New ConfigSPEDPisCofins
        Dim configSPEDPisCofinsApuracaoLR As New ConfigSPEDPisCofinsApuracaoLucroReal
        Dim ClsEmpCst As New ConfigSPEDPisCofins
        Dim clsApuracaoRealValor As New ApuracaoIRPJCSLLRealValor
        Dim clsSPED As New SPEDPisCofinsProjeto

        Try
            ' The real-profit settings supply the statement codes and parts used by every lookup
            ' below, plus the loss-offset percentage. The project list returned next drives both
            ' the first and the last loop.
            configSPEDPisCofinsApuracaoLR = configSPEDPisCofins.BuscarConfigLucroReal(codigoConfiguracao)

            clsSPED = configSPEDPisCofins.BuscarObrasReceitaConfiguracao(codigoConfiguracao)

            ' First pass: one list entry per configured project, in recordset order. The entries
            ' are kept in lsApuracaoEmpObra because the last pass finds them again by company and
            ' project to fill in shares and amounts.
            While Not clsSPED.DefaultView.EOF
                infoApuracaoEmpObra = New ApuracaoIRPJCSLLRealEmpObraInfoExt()
                infoApuracaoEmpObra.Empresa_aicreo = clsSPED.DefaultView.Fields("Empresa_mpobr").Value
                infoApuracaoEmpObra.Obra_aicreo = clsSPED.DefaultView.Fields("Obra_mpobr").Value


                ' Monthly calculations are cumulative: every lookup in this method starts at
                ' January and ends at MesFinal, so month 4 covers January through April. Quarterly
                ' ones read only MesInicial to MesFinal, for example months 7 to 9 for a third
                ' quarter.
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    ' Part 0 adds no part filter, so the whole result statement counts. Passing
                    ' the project code makes the query filter and group by that project, so at
                    ' most one row comes back for this company and project.
                    rsDados = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemResultadoDRE_cspca, 0, CStr(infoApuracaoEmpObra.Empresa_aicreo), _
                                                       infoApuracaoEmpObra.Obra_aicreo, ano, 1, MesFinal)
                Else
                    rsDados = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemResultadoDRE_cspca, 0, CStr(infoApuracaoEmpObra.Empresa_aicreo), _
                                                       infoApuracaoEmpObra.Obra_aicreo, ano, MesInicial, MesFinal)
                End If

                ' With no matching postings the recordset is empty and ResultadoPorObra is not
                ' assigned here.
                If Not rsDados.EOF Then
                    infoApuracaoEmpObra.ResultadoPorObra = CDec(rsDados.Fields("Valor").Value)
                End If

                ' Only positive project results feed vlResultadoEmpresa, which totals over every
                ' project of every company. It is the denominator of each project's share in the
                ' last pass. A project with a loss stays in the list but later gets a zero share.
                If infoApuracaoEmpObra.ResultadoPorObra > 0 Then
                    vlResultadoEmpresa = vlResultadoEmpresa + infoApuracaoEmpObra.ResultadoPorObra
                End If

                lsApuracaoEmpObra.Add(infoApuracaoEmpObra)
                clsSPED.DefaultView.MoveNext()
            End While

            ' Monta SQL do loop
            sqlLanc.AppendLine(String.Format(" SELECT {0} AS Empresa ", EmpresaEscrituracao))

            sqlLanc.AppendLine(" UNION ALL ")

            sqlLanc.AppendLine(" SELECT Empresa_spcg ")
            sqlLanc.AppendLine(" FROM SPEDPisCofinsGrupo ")
            sqlLanc.AppendLine(" WHERE Tipo_spcg = 0 ")
            sqlLanc.AppendLine(String.Format("  AND NumCspc_spcg = {0}", codigoConfiguracao))

            configSPEDPisCofinsDemResultado.loadDefaultView(sqlLanc.ToString)

            While Not configSPEDPisCofinsDemResultado.DefaultView.EOF
                infoApuracaoValor = New ApuracaoIRPJCSLLRealValorInfo()

                ' A company's result is the sum of its projects' results from the first pass,
                ' negatives included. A project with a loss therefore lowers its company's figure
                ' even though it receives no share later. A company with no configured project
                ' gets 0.
                infoApuracaoValor.ValResultado_aicrv = Convert.ToDouble(lsApuracaoEmpObra.Where(Function(y) y.Empresa_aicreo = configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value).Sum(Function(x) x.ResultadoPorObra))

                ' Busca Lançamentos Fiscais para o IRPJ - Adição de IRPJ
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    ' Each of the six lookups below reads the statement and part configured for
                    ' that item at company level (empty project) and takes the first row's Valor.
                    ' An empty result leaves the field unassigned. The company code is passed as
                    ' read from the recordset and is checked as an integer list inside the query
                    ' builder.
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemAdicoesIRPJ_cspca, configSPEDPisCofinsApuracaoLR.ParteDemAdicoesIRPJ_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, 1, MesFinal)
                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemAdicoesIRPJ_cspca, configSPEDPisCofinsApuracaoLR.ParteDemAdicoesIRPJ_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, MesInicial, MesFinal)
                End If

                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValAdicoesIRPJ_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' Busca Lançamentos Fiscais para o IRPJ - Exclusão de IRPJ
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemExclusoesIRPJ_cspca, configSPEDPisCofinsApuracaoLR.ParteDemExclusoesIRPJ_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, 1, MesFinal)

                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemExclusoesIRPJ_cspca, configSPEDPisCofinsApuracaoLR.ParteDemExclusoesIRPJ_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, MesInicial, MesFinal)
                End If

                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValExclusoesIRPJ_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' Busca Lançamentos Fiscais para o CSLL - Adição de CSLL
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemAdicoesCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemAdicoesCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, 1, MesFinal)
                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemAdicoesCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemAdicoesCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                                "", ano, MesInicial, MesFinal)
                End If
                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValAdicoesCSLL_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' Busca Lançamentos Fiscais para o CSLL - Exclusão de CSLL
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemExclusoesCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemExclusoesCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, 1, MesFinal)
                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemExclusoesCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemExclusoesCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, MesInicial, MesFinal)
                End If
                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValExclusoesCSLL_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' Busca Lançamentos Fiscais para o IRPJ - Credito de IRRF
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    ' The IRRF and CSLL credits read here do not enter the bases. Sections 2 and 3
                    ' subtract them only from the gross tax.
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemCreditoIRRF_cspca, configSPEDPisCofinsApuracaoLR.ParteDemCreditoIRRF_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, 1, MesFinal)
                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemCreditoIRRF_cspca, configSPEDPisCofinsApuracaoLR.ParteDemCreditoIRRF_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, MesInicial, MesFinal)
                End If
                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValCreditoIRRF_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' Busca Lançamentos Fiscais para o CSLL - Credito de CSLL
                If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemCreditoCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemCreditoCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, 1, MesFinal)
                Else
                    rsLancamentos = BuscarLancamentosApuracao(configSPEDPisCofinsApuracaoLR.CodigoDemCreditoCSLL_cspca, configSPEDPisCofinsApuracaoLR.ParteDemCreditoCSLL_cspca, configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value, _
                                                               "", ano, MesInicial, MesFinal)
                End If
                If Not rsLancamentos.EOF Then
                    infoApuracaoValor.ValCreditoCSLL_aicrv = CDbl(rsLancamentos.Fields("Valor").Value)
                End If

                ' The builder still holds the company-list query, which has already run. It is
                ' cleared and reused for each company's insert.
                sqlLanc.Clear()
                sqlLanc.AppendLine(String.Format(" INSERT INTO {0} ", TabApuracaoValor))
                sqlLanc.AppendLine(" (Empresa_aicrv, ValResultado_aicrv, ValAdicoesIRPJ_aicrv, ValAdicoesCSLL_aicrv,  ")
                sqlLanc.AppendLine(" ValExclusoesIRPJ_aicrv, ValExclusoesCSLL_aicrv, ValCreditoIRRF_aicrv, ValCreditoCSLL_aicrv) ")
                sqlLanc.AppendLine(" VALUES ( ")
                sqlLanc.AppendLine(String.Format(" {0}, ", configSPEDPisCofinsDemResultado.DefaultView.Fields("Empresa").Value))
                ' Str formats numbers with a period as decimal separator whatever the culture,
                ' which the SQL literal needs. It adds a leading space to non-negative values, and
                ' SQL ignores that space.
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValResultado_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValAdicoesIRPJ_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValAdicoesCSLL_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValExclusoesIRPJ_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValExclusoesCSLL_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0}, ", Str(infoApuracaoValor.ValCreditoIRRF_aicrv)))
                sqlLanc.AppendLine(String.Format(" {0} ", Str(infoApuracaoValor.ValCreditoCSLL_aicrv)))
                sqlLanc.AppendLine(" ) ")

                ' Rows go to the table named by the TabApuracaoValor argument, one per pass of
                ' this loop. They are also kept in lsApuracaoValor so the totals below need no
                ' query.
                clsApuracaoRealValor.ExecuteSql(sqlLanc.ToString)

                'armazena os valores em memória
                lsApuracaoValor.Add(infoApuracaoValor)

                configSPEDPisCofinsDemResultado.DefaultView.MoveNext()
            End While

            'Preenche os dados de total
            infoIRPJCSLLLR.ValTotResultado_aicr = lsApuracaoValor.Sum(Function(x) x.ValResultado_aicrv)
            infoIRPJCSLLLR.ValTotAdicoesIRPJ_aicr = lsApuracaoValor.Sum(Function(x) x.ValAdicoesIRPJ_aicrv)
            infoIRPJCSLLLR.ValTotAdicoesCSLL_aicr = lsApuracaoValor.Sum(Function(x) x.ValAdicoesCSLL_aicrv)
            infoIRPJCSLLLR.ValTotExclusoesIRPJ_aicr = lsApuracaoValor.Sum(Function(x) x.ValExclusoesIRPJ_aicrv)
            infoIRPJCSLLLR.ValTotExclusoesCSLL_aicr = lsApuracaoValor.Sum(Function(x) x.ValExclusoesCSLL_aicrv)
            infoIRPJCSLLLR.ValTotCreditoIRRF_aicr = lsApuracaoValor.Sum(Function(x) x.ValCreditoIRRF_aicrv)
            infoIRPJCSLLLR.ValTotCreditoCSLL_aicr = lsApuracaoValor.Sum(Function(x) x.ValCreditoCSLL_aicrv)

            'Seção 1 - Calculo da Base IRPJ e Adicional
            infoIRPJCSLLLR.ValTotLucroRealIRPJ_aicr = infoIRPJCSLLLR.ValTotResultado_aicr + infoIRPJCSLLLR.ValTotAdicoesIRPJ_aicr - infoIRPJCSLLLR.ValTotExclusoesIRPJ_aicr
            ' Lucro real is result plus additions minus exclusions, computed separately for IRPJ
            ' and CSLL. For example, a result of 100000 with IRPJ additions of 20000 and
            ' exclusions of 5000 gives an IRPJ lucro real of 115000.
            infoIRPJCSLLLR.ValTotLucroRealCSLL_aicr = infoIRPJCSLLLR.ValTotResultado_aicr + infoIRPJCSLLLR.ValTotAdicoesCSLL_aicr - infoIRPJCSLLLR.ValTotExclusoesCSLL_aicr
            ' The prior loss comes from the previous saved period. When the company has no earlier
            ' calculation of the same type, it comes from the configuration's initial value
            ' instead. One figure serves both taxes.
            vlPrejuizoAnterior = BuscarPrejuizoAnterior(TipoApuracao, EmpresaEscrituracao, codigoConfiguracao, MesInicial, ano, trimestre)
            ' A loss offset applies only to a positive lucro real and is the smaller of the prior
            ' loss and the configured percentage of the lucro. With lucro 115000 and 30 percent
            ' the cap is 34500: a prior loss of 20000 is used whole, while one of 50000 is cut to
            ' 34500. A lucro of zero or less leaves the offset unassigned.
            If (infoIRPJCSLLLR.ValTotLucroRealIRPJ_aicr > 0) Then
                If (vlPrejuizoAnterior < infoIRPJCSLLLR.ValTotLucroRealIRPJ_aicr * (configSPEDPisCofinsApuracaoLR.PorcUtiliizacaoPrejuizoAcumulado_cspca / 100)) Then
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalIRPJ_aicr = vlPrejuizoAnterior
                Else
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalIRPJ_aicr = infoIRPJCSLLLR.ValTotLucroRealIRPJ_aicr * (configSPEDPisCofinsApuracaoLR.PorcUtiliizacaoPrejuizoAcumulado_cspca / 100)
                End If
            End If
            ' The CSLL offset follows the same rule against the CSLL lucro and reads the same
            ' prior loss, so both offsets can draw on one loss balance in the same period. Section
            ' 6 takes only the larger of the two off that balance.
            If (infoIRPJCSLLLR.ValTotLucroRealCSLL_aicr > 0) Then
                If (vlPrejuizoAnterior < infoIRPJCSLLLR.ValTotLucroRealCSLL_aicr * (configSPEDPisCofinsApuracaoLR.PorcUtiliizacaoPrejuizoAcumulado_cspca / 100)) Then
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalCSLL_aicr = vlPrejuizoAnterior
                Else
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalCSLL_aicr = infoIRPJCSLLLR.ValTotLucroRealCSLL_aicr * (configSPEDPisCofinsApuracaoLR.PorcUtiliizacaoPrejuizoAcumulado_cspca / 100)
                End If
            End If
            ' The base is lucro minus offset. It stays negative when the lucro is negative, and
            ' section 6 turns that negative base into new loss. With 115000 and an offset of 34500
            ' the IRPJ base is 80500.
            infoIRPJCSLLLR.ValTotBaseIRPJ_aicr = infoIRPJCSLLLR.ValTotLucroRealIRPJ_aicr - infoIRPJCSLLLR.ValTotPrejuizoFiscalIRPJ_aicr
            infoIRPJCSLLLR.ValTotBaseCSLL_aicr = infoIRPJCSLLLR.ValTotLucroRealCSLL_aicr - infoIRPJCSLLLR.ValTotPrejuizoFiscalCSLL_aicr

            'Seção 2 - Calculo IRPJ
            ClsEmpCst = configSPEDPisCofins.BuscarAliquotaIRPJCSLL(codigoConfiguracao)
            If infoIRPJCSLLLR.ValTotBaseIRPJ_aicr > 0 Then
                infoIRPJCSLLLR.ValIRPJ_aicr = infoIRPJCSLLLR.ValTotBaseIRPJ_aicr * (ClsEmpCst.PorcAliqIRPJ_cspc / 100)
            End If
            If infoIRPJCSLLLR.ValTotBaseCSLL_aicr > 0 Then
                infoIRPJCSLLLR.ValCSLL_aicr = infoIRPJCSLLLR.ValTotBaseCSLL_aicr * (ClsEmpCst.PorcAliqCSLL_cspc / 100)
            End If
            ' The surtax applies to the part of the IRPJ base above a limit prorated by period.
            ' Monthly, the configured limit is divided by 12 and multiplied by MesInicial: a limit
            ' of 240000 at MesInicial 3 gives 60000, so a base of 80500 pays surtax on 20500.
            ' Quarterly, the limit is a quarter of the configured one for every quarter. Any other
            ' type gets no surtax.
            If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                vlLimiteAdicionalIRPJ = (ClsEmpCst.DefaultView.Fields("ValLimiteAdicIRPJ_cspc").Value / 12) * MesInicial
                If infoIRPJCSLLLR.ValTotBaseIRPJ_aicr > vlLimiteAdicionalIRPJ Then
                    infoIRPJCSLLLR.ValAdicIRPJ_aicr = (infoIRPJCSLLLR.ValTotBaseIRPJ_aicr - vlLimiteAdicionalIRPJ) * (ClsEmpCst.PorcAliqAdicIRPJ_cspc / 100)
                End If
            ElseIf (TipoApuracao = UAU.Fiscal.TipoApuracao.Trimestral) Then
                vlLimiteAdicionalIRPJ = (ClsEmpCst.DefaultView.Fields("ValLimiteAdicIRPJ_cspc").Value / 4)
                If infoIRPJCSLLLR.ValTotBaseIRPJ_aicr > vlLimiteAdicionalIRPJ Then
                    infoIRPJCSLLLR.ValAdicIRPJ_aicr = (infoIRPJCSLLLR.ValTotBaseIRPJ_aicr - vlLimiteAdicionalIRPJ) * (ClsEmpCst.PorcAliqAdicIRPJ_cspc / 100)
                End If
            End If
            ' Net IRPJ is tax plus surtax minus the IRRF credit, set only when tax plus surtax is
            ' positive. It can go negative when the credit is larger: 15000 of tax with an 18000
            ' credit gives -3000.
            If infoIRPJCSLLLR.ValIRPJ_aicr + infoIRPJCSLLLR.ValAdicIRPJ_aicr > 0 Then
                infoIRPJCSLLLR.ValIRPJliquido_aicr = infoIRPJCSLLLR.ValIRPJ_aicr + infoIRPJCSLLLR.ValAdicIRPJ_aicr - infoIRPJCSLLLR.ValTotCreditoIRRF_aicr
            End If

            'Seção 3 - Calculo CSLL
            If infoIRPJCSLLLR.ValCSLL_aicr > 0 Then
                infoIRPJCSLLLR.ValCSLLliquido_aicr = infoIRPJCSLLLR.ValCSLL_aicr - infoIRPJCSLLLR.ValTotCreditoCSLL_aicr
            End If

            'Seção 4 - Valor do IRPJ a pagar
            If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                If MesInicial = 1 Then
                    infoIRPJCSLLLR.ValIRPJpagar_aicr = infoIRPJCSLLLR.ValIRPJliquido_aicr
                    infoIRPJCSLLLR.ValCSLLpagar_aicr = infoIRPJCSLLLR.ValCSLLliquido_aicr
                Else
                    ' BuscarValorImpostoAPagar sums the saved payable amounts of months 1 to
                    ' MesInicial-1. With net IRPJ of 15000 and 9000 already payable, this month
                    ' pays 6000. When earlier months already cover the net tax, the payable field
                    ' is not assigned here.
                    clsApuracaoReal = BuscarValorImpostoAPagar(EmpresaEscrituracao, MesInicial, ano)
                    If infoIRPJCSLLLR.ValIRPJliquido_aicr > clsApuracaoReal.DefaultView.Fields("ValIRPJpagar_aicr").Value Then
                        infoIRPJCSLLLR.ValIRPJpagar_aicr = infoIRPJCSLLLR.ValIRPJliquido_aicr - clsApuracaoReal.DefaultView.Fields("ValIRPJpagar_aicr").Value
                    End If
                    If infoIRPJCSLLLR.ValCSLLliquido_aicr > clsApuracaoReal.DefaultView.Fields("ValCSLLpagar_aicr").Value Then
                        infoIRPJCSLLLR.ValCSLLpagar_aicr = infoIRPJCSLLLR.ValCSLLliquido_aicr - clsApuracaoReal.DefaultView.Fields("ValCSLLpagar_aicr").Value
                    End If
                End If
            ElseIf (TipoApuracao = UAU.Fiscal.TipoApuracao.Trimestral) Then
                ' Quarterly figures are not cumulative, so each quarter pays its own net tax.
                infoIRPJCSLLLR.ValIRPJpagar_aicr = infoIRPJCSLLLR.ValIRPJliquido_aicr
                infoIRPJCSLLLR.ValCSLLpagar_aicr = infoIRPJCSLLLR.ValCSLLliquido_aicr
            End If

            'Seção 5 - Valor do IRPJ a pagar no próximo exercicio
            If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                If MesInicial = 12 Then
                    clsApuracaoReal = BuscarValorImpostoAPagar(EmpresaEscrituracao, MesInicial, ano)
                    If infoIRPJCSLLLR.ValIRPJliquido_aicr < clsApuracaoReal.ValIRPJpagar_aicr + infoIRPJCSLLLR.ValIRPJpagar_aicr Then
                        infoIRPJCSLLLR.ValCreditoIRRFProxExercicio_aicrv = clsApuracaoReal.ValIRPJpagar_aicr + infoIRPJCSLLLR.ValIRPJpagar_aicr - infoIRPJCSLLLR.ValIRPJliquido_aicr
                    Else
                        infoIRPJCSLLLR.ValCreditoIRRFProxExercicio_aicrv = 0
                    End If
                    If infoIRPJCSLLLR.ValCSLLliquido_aicr < clsApuracaoReal.ValCSLLpagar_aicr + infoIRPJCSLLLR.ValCSLLpagar_aicr Then
                        infoIRPJCSLLLR.ValCreditoCSLLProxExercicio_aicrv = clsApuracaoReal.ValCSLLpagar_aicr + infoIRPJCSLLLR.ValCSLLpagar_aicr - infoIRPJCSLLLR.ValCSLLliquido_aicr
                    Else
                        infoIRPJCSLLLR.ValCreditoCSLLProxExercicio_aicrv = 0
                    End If
                End If
            ElseIf (TipoApuracao = UAU.Fiscal.TipoApuracao.Trimestral) Then
                infoIRPJCSLLLR.ValCreditoIRRFProxExercicio_aicrv = 0
                infoIRPJCSLLLR.ValCreditoCSLLProxExercicio_aicrv = 0
            End If

            'Seção 6 - Valor do Prejuizo Acumulado
            If (TipoApuracao = UAU.Fiscal.TipoApuracao.Mensal) Then
                If MesInicial = 12 Then
                    If infoIRPJCSLLLR.ValTotPrejuizoFiscalIRPJ_aicr > infoIRPJCSLLLR.ValTotPrejuizoFiscalCSLL_aicr Then
                        infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior) - infoIRPJCSLLLR.ValTotPrejuizoFiscalIRPJ_aicr
                    Else
                        infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior) - infoIRPJCSLLLR.ValTotPrejuizoFiscalCSLL_aicr
                    End If
                    If infoIRPJCSLLLR.ValTotBaseIRPJ_aicr < infoIRPJCSLLLR.ValTotBaseCSLL_aicr Then
                        vlBaseCalcIRPJCSLL = infoIRPJCSLLLR.ValTotBaseIRPJ_aicr
                    Else
                        vlBaseCalcIRPJCSLL = infoIRPJCSLLLR.ValTotBaseCSLL_aicr
                    End If
                    If vlBaseCalcIRPJCSLL < 0 Then
                        infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr - vlBaseCalcIRPJCSLL
                    End If
                Else
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior)
                End If
            ElseIf (TipoApuracao = UAU.Fiscal.TipoApuracao.Trimestral) Then
                ' The fourth quarter closes the year. The balance is the prior loss, minus the
                ' larger of the summed IRPJ and CSLL offsets of quarters 1 to 3, plus the
                ' magnitude of a negative smaller base. Prior 40000, earlier offsets of 12000 and
                ' a base of -3000 give 31000. Quarters 1 to 3 pass the prior loss through
                ' unchanged.
                If (trimestre = 4) Then
                    vlResultadoAnteriorApuracaoTrimestral = BuscarSomatorioPrejuizoAnteriorApuracaoTrimestral(EmpresaEscrituracao, codigoConfiguracao, ano, trimestre)

                    If infoIRPJCSLLLR.ValTotBaseIRPJ_aicr < infoIRPJCSLLLR.ValTotBaseCSLL_aicr Then
                        vlBaseCalcIRPJCSLL = infoIRPJCSLLLR.ValTotBaseIRPJ_aicr
                    Else
                        vlBaseCalcIRPJCSLL = infoIRPJCSLLLR.ValTotBaseCSLL_aicr
                    End If
                    If vlBaseCalcIRPJCSLL < 0 Then
                        infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior - vlResultadoAnteriorApuracaoTrimestral - vlBaseCalcIRPJCSLL)
                    Else
                        infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior - vlResultadoAnteriorApuracaoTrimestral)
                    End If
                Else
                    infoIRPJCSLLLR.ValTotPrejuizoFiscalAnterior_aicr = CDbl(vlPrejuizoAnterior)
                End If
            End If

            'Salva os dados no bd
            clsSPED.DefaultView.MoveFirst()

            ' These start at the total payable and lose each project's amount as it is assigned,
            ' so after the last positive share they hold the rounding remainder.
            Dim ValorIRPJCalculado = CDec(infoIRPJCSLLLR.ValIRPJpagar_aicr)
            Dim ValorCSLLCalculado = CDec(infoIRPJCSLLLR.ValCSLLpagar_aicr)
            ' The list follows the recordset order, so this is the last project with a positive share.
            Dim posUltimaComParcela As Integer = lsApuracaoEmpObra.FindLastIndex(Function(x) x.ResultadoPorObra > 0)

            ' When no project has a positive result, posUltimaComParcela is -1 and no row ever
            ' matches it. Every share is then zero, so the loop writes no project rows.
            While Not clsSPED.DefaultView.EOF()
                ' Finds the first list entry with this company and project. If the configuration
                ' lists the same pair twice, both recordset rows update and write that first
                ' entry.
                Dim posEmp As Integer = lsApuracaoEmpObra.FindIndex(Function(x) (x.Empresa_aicreo = clsSPED.DefaultView.Fields("Empresa_mpobr").Value) And (x.Obra_aicreo = clsSPED.DefaultView.Fields("Obra_mpobr").Value))

                ' Se o total de resultado da apuração == Zero ou R
                If (infoIRPJCSLLLR.ValTotResultado_aicr = 0 Or lsApuracaoEmpObra(posEmp).ResultadoPorObra <= 0) Then
                    lsApuracaoEmpObra(posEmp).PorcResultado_aicreo = 0
                Else
                    lsApuracaoEmpObra(posEmp).PorcResultado_aicreo = lsApuracaoEmpObra(posEmp).ResultadoPorObra / vlResultadoEmpresa
                End If

                lsApuracaoEmpObra(posEmp).ValIRPJpagar_aicreo = ArredN(infoIRPJCSLLLR.ValIRPJpagar_aicr * lsApuracaoEmpObra(posEmp).PorcResultado_aicreo, 2)
                lsApuracaoEmpObra(posEmp).ValCSLLpagar_aicreo = ArredN(infoIRPJCSLLLR.ValCSLLpagar_aicr * lsApuracaoEmpObra(posEmp).PorcResultado_aicreo, 2)

                ValorIRPJCalculado -= lsApuracaoEmpObra(posEmp).ValIRPJpagar_aicreo
                ValorCSLLCalculado -= lsApuracaoEmpObra(posEmp).ValCSLLpagar_aicreo

                clsSPED.DefaultView.MoveNext()

                ' The last project with a positive share absorbs whatever the rounded shares left
                ' over, so the per-project amounts add up exactly to the total payable. For example,
                ' 100.00 split into three shares of one third each gives 33.33, 33.33 and 33.34.
                ' Only rows with a positive share are written, so the remainder goes to the last
                ' of those rows.
                If posEmp = posUltimaComParcela Then
                    lsApuracaoEmpObra(posEmp).ValIRPJpagar_aicreo = lsApuracaoEmpObra(posEmp).ValIRPJpagar_aicreo + ValorIRPJCalculado
                    lsApuracaoEmpObra(posEmp).ValCSLLpagar_aicreo = lsApuracaoEmpObra(posEmp).ValCSLLpagar_aicreo + ValorCSLLCalculado
                End If

                ' Only positive shares are inserted. The project code is quoted with its single
                ' quotes doubled, and numbers go through Str for period decimals.
                If (lsApuracaoEmpObra(posEmp).PorcResultado_aicreo > 0) Then
                    sqlLanc.Clear()
                    sqlLanc.AppendLine(String.Format(" INSERT INTO {0} ", TabApuracaoEmpObra))
                    sqlLanc.AppendLine(" (Empresa_aicreo, Obra_aicreo, PorcResultado_aicreo, ValIRPJpagar_aicreo, ValCSLLpagar_aicreo) ")
                    sqlLanc.AppendLine(" VALUES ( ")
                    sqlLanc.AppendLine(String.Format(" {0}, ", lsApuracaoEmpObra(posEmp).Empresa_aicreo))
                    sqlLanc.AppendLine(String.Format(" '{0}', ", Replace(lsApuracaoEmpObra(posEmp).Obra_aicreo, "'", "''")))
                    sqlLanc.AppendLine(String.Format(" {0}, ", Str(lsApuracaoEmpObra(posEmp).PorcResultado_aicreo)))
                    sqlLanc.AppendLine(String.Format(" {0}, ", Str(lsApuracaoEmpObra(posEmp).ValIRPJpagar_aicreo)))
                    sqlLanc.AppendLine(String.Format(" {0}) ", Str(lsApuracaoEmpObra(posEmp).ValCSLLpagar_aicreo)))

                    clsApuracaoRealValor.ExecuteSql(sqlLanc.ToString)
                End If
            End While

            ' The returned header carries only computed values. The work tables named in the
            ' arguments already hold the matching company and project rows.
            Return infoIRPJCSLLLR
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds and runs one aggregate query over a statement and returns one row per company, or per
    ''' company and project when Obra is not the empty string, with the signed sum in Valor.
    ''' Accounts come from the statement's part lines for Ano. Postings come from LancFiscal and
    ''' optionally LancSocietario, and count only when their fiscal month lies between MesInicial
    ''' and MesFinal. ParteDemonstrativo 0 means every part.
    ''' </summary>
    Private Function BuscarLancamentosApuracaoInterno(ByVal NumeroDemonstrativo As Integer, ByVal ParteDemonstrativo As Integer, ByVal Empresas As String, ByVal Obra As String, ByVal Ano As Integer, ByVal MesInicial As Integer, ByVal MesFinal As Integer, ByVal ConsiderarLancamentoSocietario As Boolean) As UAUADODB.Recordset
        Dim ApuracaoIRPJCSLLReal As New Repositorio.ApuracaoIRPJCSLLReal
        Dim Sql As New StringBuilder
        ' Only the exact empty string gives company-level totals. Nothing is not equal to "", so
        ' it takes the per-project branch.
        Dim ProcessoPorObra As Boolean = Not "".Equals(Obra)

        Try
            ' Normalises and checks the company list before it is pasted into IN (...) and into
            ' the split function call. A bad code throws ArgumentException before any SQL runs.
            Empresas = FormatarListaEmpresas(Empresas)

            Sql.AppendLine(" SELECT SUM(Valor)  As Valor,                                                                                    ")
            ' The IIf pieces add the project column to the select lists and groupings only in
            ' per-project mode, and they also supply the commas between columns. Each pair must
            ' change together or the SQL breaks.
            Sql.AppendLine(String.Format("    Empresa{0}                                                                   ", IIf(ProcessoPorObra, ",", "")))
            Sql.AppendLine(String.Format("    {0}                                                                   ", IIf(ProcessoPorObra, "Obra_lf ", "")))
            Sql.AppendLine(" FROM(                                                                                                           ")
            ' This CASE sets the final sign per part. For TipoCalculo_demp 1 the multiplier is -1
            ' when UsarSinalSaldo_demp is 1 or the part's balance is positive, otherwise 1. For
            ' other types it is 1 in those cases, otherwise -1. With TipoCalculo 1 and
            ' UsarSinalSaldo 0, parts summing 300 and -100 become -300 and -100, total -400. With
            ' UsarSinalSaldo 1 they become -300 and 100, total -200.
            Sql.AppendLine("      SELECT CASE                                                                                                ")
            Sql.AppendLine("                                                                                                                 ")
            Sql.AppendLine("                       WHEN TipoCalculo_demp = 1 THEN CASE                                                       ")
            Sql.AppendLine("                                               WHEN UsarSinalSaldo_demp = 1 THEN -1                              ")
            Sql.AppendLine("                                               Else Case                                                         ")
            Sql.AppendLine("                                                         WHEN SaldoPositivo = 1 THEN -1                          ")
            Sql.AppendLine("                                                         Else 1                                                  ")
            Sql.AppendLine("                                                    End                                                          ")
            Sql.AppendLine("End                                                                                                              ")
            Sql.AppendLine("Else Case                                                                                                        ")
            Sql.AppendLine("                     WHEN UsarSinalSaldo_demp = 1 THEN 1                                                         ")
            Sql.AppendLine("                     Else Case                                                                                   ")
            Sql.AppendLine("                               WHEN SaldoPositivo = 1 THEN 1                                                     ")
            Sql.AppendLine("                               Else -1                                                                           ")
            Sql.AppendLine("                          End                                                                                    ")
            Sql.AppendLine("End                                                                                                              ")
            Sql.AppendLine("End * SUM(Valor)  As Valor,                                                                                      ")
            Sql.AppendLine("      Empresa,                                                                                                   ")
            Sql.AppendLine("      CodigoDem_demp,                                                                                            ")
            Sql.AppendLine(String.Format("     Anoplc_demc{0}                                                             ", IIf(ProcessoPorObra, ", ", "")))
            Sql.AppendLine(String.Format("     {0}                                                                   ", IIf(ProcessoPorObra, "Obra_lf", "")))

            Sql.AppendLine(" FROM (                                                                                                          ")
            Sql.AppendLine(" SELECT                                                                                                          ")
            Sql.AppendLine("         CodigoDem_demp, Anoplc_demc,                                                                            ")
            ' SaldoPositivo is the SIGN of each part's total per company (1, 0 or -1), which the
            ' sign CASE reads. Grouping by it on the next level keeps parts of different signs
            ' apart until the outer sum.
            Sql.AppendLine("         'Resultado' COLLATE DATABASE_DEFAULT AS DescricaoParte_demp, SIGN(SUM(ValorAnoAtual)) AS SaldoPositivo, ")
            Sql.AppendLine("         SUM(ValorAnoAtual)  As Valor, UsarSinalSaldo_demp, TipoCalculo_demp, Parte_demp,                        ")
            Sql.AppendLine(String.Format("        item AS Empresa{0}                                                       ", IIf(ProcessoPorObra, ",", "")))
            Sql.AppendLine(String.Format("        {0}                                                               ", IIf(ProcessoPorObra, "Obra_lf ", "")))

            Sql.AppendLine(" FROM(                                                                                                           ")
            Sql.AppendLine(" SELECT CodigoDem_demp, Parte_demp, AnoPlc_demc, TipoCalculo_demp, TipoEstrutura_demp,                           ")
            Sql.AppendLine("        Ordem_demg, Descricao_demg,                                                                              ")
            Sql.AppendLine("             ISNULL(                                                                                             ")
            Sql.AppendLine("                     SUM(                                                                                        ")
            Sql.AppendLine("                         ValorAnoAtual                                                                           ")
            Sql.AppendLine("                        ),                                                                                       ")
            Sql.AppendLine("             0                                                                                                   ")
            Sql.AppendLine("      )           AS ValorAnoAtual,                                                                             ")
            Sql.AppendLine("        Empresa_lf  AS Empresa, Obra_lf, UsarSinalSaldo_demp                                                    ")
            Sql.AppendLine(" FROM(                                                                                                           ")
            ' Innermost level: each account's postings are summed with a sign from the account
            ' type and the posting action. For Tipo_plc '1', credits count negative and debits
            ' positive; for '2', credits count positive and debits negative. A posting failing the
            ' TipoLancamento_demc/Tipo_lf test counts 0. Any other type or action makes the CASE
            ' null, which ISNULL turns into 0.
            Sql.AppendLine("		SELECT Mascara_cch, Ano_cch, ContaLancamento_cch, CodigoDem_demp, Parte_demp, AnoPlc_demc, 				")
            Sql.AppendLine("            ISNULL(SUM(															                                ")
            Sql.AppendLine("      CASE Tipo_plc															                                ")
            Sql.AppendLine("         WHEN '1' THEN															                            ")
            Sql.AppendLine("                     CASE Acao_lf															                    ")
            Sql.AppendLine("                        WHEN 'C' THEN   														                    ")
            ' Credit and debit filters differ only in the second clause: credits pass
            ' TipoLancamento_demc 1 or 3, debits 1 or 4, each for Tipo_lf other than 3, 5 and 6.
            ' TipoLancamento_demc 5 admits Tipo_lf 3, 5 and 6, and 6 admits every posting, for
            ' both actions.
            Sql.AppendLine("                           (-1) * CASE WHEN ((TipoLancamento_demc = 2 AND Tipo_lf = 2)	            ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc IN(1, 3) AND Tipo_lf NOT IN ( 5, 6, 3)) ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 6)		            ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 3)		            ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 5)		            ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 6))			                        ")
            Sql.AppendLine("                                     THEN Valor_lf  						                                ")
            Sql.AppendLine("                                     ELSE 0										                        ")
            Sql.AppendLine("                                  END                                                                    ")
            Sql.AppendLine("                        WHEN 'D' THEN											                                ")
            Sql.AppendLine("                           CASE WHEN ((TipoLancamento_demc = 2 AND Tipo_lf = 2)	                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc IN(1, 4) AND Tipo_lf NOT IN ( 5, 6, 3)) 		")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 6)		                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 3)		                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 5)		                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 6))			                                ")
            Sql.AppendLine("                              THEN Valor_lf						                                        ")
            Sql.AppendLine("                              ELSE 0								                                        ")
            Sql.AppendLine("                           END									                                        ")
            Sql.AppendLine("                     END									                                                ")
            Sql.AppendLine("         WHEN '2' THEN 										                                    ")
            Sql.AppendLine("                     CASE Acao_lf                                                                       ")
            Sql.AppendLine("                        WHEN 'C' THEN 														            ")
            Sql.AppendLine("                           CASE WHEN ((TipoLancamento_demc = 2 AND Tipo_lf = 2)         		        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc IN(1, 3) AND Tipo_lf NOT IN ( 5, 6, 3))        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 6)	                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 3)	                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 5 AND Tipo_lf = 5)	                        ")
            Sql.AppendLine("                                 OR (TipoLancamento_demc = 6))		                                    ")
            Sql.AppendLine("                              THEN Valor_lf				                                            ")
            Sql.AppendLine("                              ELSE 0 				                                                    ")
            Sql.AppendLine("                           END				                                                            ")
            Sql.AppendLine("                        WHEN 'D' THEN			 										            ")
            Sql.AppendLine("                           (-1) * CASE WHEN ((TipoLancamento_demc = 2 AND Tipo_lf = 2)	                ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc IN(1, 4) AND Tipo_lf NOT IN ( 5, 6, 3))")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 6)	                ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 3)	                ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 5 AND Tipo_lf = 5)	                ")
            Sql.AppendLine("                                         OR (TipoLancamento_demc = 6))			                        ")
            Sql.AppendLine("                                     THEN Valor_lf						                                ")
            Sql.AppendLine("                                     ELSE 0											                    ")
            Sql.AppendLine("                                  END														        ")
            Sql.AppendLine("                     END												                                    ")
            Sql.AppendLine("      END												                                                ")
            Sql.AppendLine("   ), 0) AS ValorAnoAtual,								 							                    ")
            Sql.AppendLine("            TipoCalculo_demp,													                    ")
            ' Packs part order and group order into one number: part 2, group 15 gives 2015. The
            ' value stays distinct per pair only while group orders stay below 1000.
            Sql.AppendLine("            (Ordem_demp * 1000 + Ordem_demg) As Ordem_demg,										")
            Sql.AppendLine("			'         ' + Descricao_demg AS Descricao_demg,								                ")
            Sql.AppendLine("			   TipoEstrutura_demp, 										                            ")
            Sql.AppendLine("            LancFiscal.Empresa_lf,												                    ")
            Sql.AppendLine("            LancFiscal.Obra_lf,												                    ")
            Sql.AppendLine("            UsarSinalSaldo_demp	 								                                ")
            Sql.AppendLine("    FROM DemonstrativoParte                              ")
            Sql.AppendLine("     INNER JOIN Demonstrativo 			                                                            ")
            Sql.AppendLine("         ON  Demonstrativo.Codigo_dem = DemonstrativoParte.CodigoDem_demp                                        ")
            ' These LEFT JOINs are narrowed by the WHERE on Empresa_lf and CodigoDem_demc. Parts
            ' and accounts with no matching posting therefore drop out instead of appearing as
            ' zero.
            Sql.AppendLine("     LEFT JOIN DemonstrativoConta 		                                                            ")
            Sql.AppendLine("			ON  DemonstrativoParte.CodigoDem_demp = DemonstrativoConta.CodigoDem_demc                           ")
            Sql.AppendLine("			AND DemonstrativoParte.Parte_demp = DemonstrativoConta.ParteDem_demc								")
            Sql.AppendLine(String.Format("			AND DemonstrativoConta.AnoPlc_demc = {0}														  ", Ano))
            Sql.AppendLine("     LEFT JOIN DemonstrativoGrupo                         ")
            Sql.AppendLine("			ON  DemonstrativoParte.CodigoDem_demp = DemonstrativoGrupo.CodigoDem_demg							")
            Sql.AppendLine("			AND DemonstrativoParte.Parte_demp = DemonstrativoGrupo.ParteDem_demg							    ")
            Sql.AppendLine("     LEFT JOIN (															                                ")
            Sql.AppendLine("		    SELECT DISTINCT NumMsc_mge AS item 										                    ")
            Sql.AppendLine("		    FROM   MascaraGeralEmpresa											                        ")
            Sql.AppendLine(String.Format("		WHERE  Ano_mge = {0} AND  Empresa_mge IN ({1})										    ", Ano, Empresas))
            Sql.AppendLine("	)  AS MascaraConsolidacao										                                    ")
            Sql.AppendLine("	        ON  MascaraConsolidacao.Item = DemonstrativoConta.NumMscPlc_demc                                    ")
            Sql.AppendLine("     LEFT JOIN ContaContabilHierarquia                                                                      ")
            Sql.AppendLine("	        ON  DemonstrativoConta.NumMscPlc_demc = ContaContabilHierarquia.Mascara_cch                         ")
            Sql.AppendLine("	        AND DemonstrativoConta.AnoPlc_demc = ContaContabilHierarquia.Ano_cch                                ")
            Sql.AppendLine("     	AND DemonstrativoConta.ContaPlc_demc = ContaContabilHierarquia.ContaPlanoContas_cch                 ")
            Sql.AppendLine("     LEFT JOIN PlanoContas                                                                                  ")
            Sql.AppendLine("	        ON  PlanoContas.NumMsc_plc = ContaContabilHierarquia.Mascara_cch                                    ")
            Sql.AppendLine("	        AND PlanoContas.Ano_plc = ContaContabilHierarquia.Ano_cch                                           ")
            Sql.AppendLine("	        AND PlanoContas.Conta_plc = ContaContabilHierarquia.ContaLancamento_cch                             ")
            Sql.AppendLine("     LEFT JOIN 										                                                    ")
            ' The posting source unions LancFiscal with LancSocietario when
            ' ConsiderarLancamentoSocietario is True, mapped onto the same column names. Both are
            ' filtered to the project in per-project mode, with single quotes in the code doubled.
            Sql.AppendLine("               (SELECT Empresa_lf, Conta_lf, Acao_lf, Obra_lf, Ano_lf, NumMsc_lf, 						")
            Sql.AppendLine("                       Data_lf, Tipo_lf, Valor_lf, MesFisc_lf ")
            Sql.AppendLine("               FROM   LancFiscal")
            Sql.AppendLine(String.Format("               {0}                                 ", IIf(ProcessoPorObra, " WHERE Obra_lf = '" & Replace(Obra, "'", "''") & "'", "")))

            If ConsiderarLancamentoSocietario Then

                Sql.AppendLine("                UNION ALL                                                                               ")
                Sql.AppendLine("                SELECT Empresa_ls, Conta_ls, Acao_ls, Obra_ls, Ano_ls, Num_ls,                          ")
                Sql.AppendLine("                       Data_ls, Tipo_ls, ValLanc_ls, MesFisc_ls                                         ")
                Sql.AppendLine("               FROM   LancSocietario                                                                     ")
                Sql.AppendLine(String.Format("               {0}                                 ", IIf(ProcessoPorObra, " WHERE Obra_ls = '" & Replace(Obra, "'", "''") & "'", "")))

            End If

            Sql.AppendLine("	    ) As LancFiscal  	  ")
            Sql.AppendLine("	        ON  ContaContabilHierarquia.Mascara_cch = LancFiscal.NumMsc_lf                                      ")
            Sql.AppendLine("	        AND ContaContabilHierarquia.Ano_cch = LancFiscal.Ano_lf                                             ")
            Sql.AppendLine("     	AND ContaContabilHierarquia.ContaLancamento_cch = LancFiscal.Conta_lf                               ")
            ' Only the month of MesFisc_lf is compared; the year comes from matching Ano_lf to the
            ' hierarchy year, which the DemonstrativoConta join ties to Ano. BETWEEN is inclusive,
            ' so months 1 and 4 cover four months. A MesInicial greater than MesFinal selects
            ' nothing.
            Sql.AppendLine(String.Format("	    AND MONTH(MesFisc_lf) BETWEEN {0} AND {1}                                               ", MesInicial, MesFinal))

            ' ParteDemonstrativo 0 adds no part condition; any other value restricts the query to
            ' that part.
            Sql.AppendLine(String.Format("  WHERE  Empresa_lf IN ({0}) AND CodigoDem_demc = {1} {2}  ", Empresas, NumeroDemonstrativo, IIf(ParteDemonstrativo = 0, "", String.Concat(" AND Parte_demp = ", ParteDemonstrativo))))

            Sql.AppendLine("  GROUP BY Mascara_cch, Ano_cch, ContaLancamento_cch, CodigoDem_demp, Parte_demp, TipoLancamento_demc,           ")
            Sql.AppendLine("        AnoPlc_demc, TipoCalculo_demp, (Ordem_demp * 1000 + Ordem_demg),                                         ")
            Sql.AppendLine("        Descricao_demg, TipoEstrutura_demp, LancFiscal.Empresa_lf, LancFiscal.Obra_lf, UsarSinalSaldo_demp       ")
            Sql.AppendLine("		) AS ValorParteDemoNaoAgrupado                                                                          ")
            Sql.AppendLine(" GROUP BY CodigoDem_demp, Parte_demp, AnoPlc_demc, TipoCalculo_demp, Ordem_demg,                                 ")
            Sql.AppendLine("         Descricao_demg, TipoEstrutura_demp, Empresa_lf, Obra_lf, UsarSinalSaldo_demp                            ")
            Sql.AppendLine(" ) AS CalculoGrupoDemonstrativo                                                                                  ")
            ' Fn_SplitForTable turns the company list into rows. Joining on year and company keeps
            ' only the requested companies and supplies the item column used as Empresa.
            Sql.AppendLine(" INNER JOIN(                                                                                                     ")
            Sql.AppendLine(String.Format("	          SELECT {0} AS Ano,                                                                              ", Ano))
            Sql.AppendLine("			         *                                                                                              ")
            Sql.AppendLine(String.Format("	          From Fn_SplitForTable('{0}', ',')                                                          ", Empresas))
            Sql.AppendLine("          )                    AS Empresas                                                                       ")
            Sql.AppendLine("          On  CalculoGrupoDemonstrativo.AnoPlc_demc = Empresas.Ano                                               ")
            Sql.AppendLine("          And CalculoGrupoDemonstrativo.Empresa = Empresas.Item                                                  ")
            Sql.AppendLine("                                                                                                                 ")
            Sql.AppendLine(" GROUP BY CodigoDem_demp,  Anoplc_demc, TipoCalculo_demp, UsarSinalSaldo_demp, Parte_demp,                       ")
            Sql.AppendLine(String.Format("    item{0}                                                                     ", IIf(ProcessoPorObra, ", ", "")))
            Sql.AppendLine(String.Format("    {0}                                                                    ", IIf(ProcessoPorObra, "Obra_lf", "")))
            Sql.AppendLine("    )                 AS Somatorio                                                                               ")
            Sql.AppendLine("         GROUP BY                                                                                                ")
            Sql.AppendLine("             CodigoDem_demp,                                                                                     ")
            Sql.AppendLine("             Anoplc_demc,                                                                                        ")
            Sql.AppendLine("             TipoCalculo_demp,                                                                                   ")
            Sql.AppendLine("            Empresa,                                                                                            ")
            Sql.AppendLine(String.Format("            {0}                                                           ", IIf(ProcessoPorObra, "Obra_lf,", "")))
            Sql.AppendLine("             UsarSinalSaldo_demp,SaldoPositivo                                                                   ")
            Sql.AppendLine("         ) AS Resultado                                                                                          ")
            Sql.AppendLine("  GROUP BY                                                                                                       ")
            Sql.AppendLine(String.Format("    Empresa{0}                                                                   ", IIf(ProcessoPorObra, ",", "")))
            Sql.AppendLine(String.Format("    {0}                                                                    ", IIf(ProcessoPorObra, "Obra_lf", "")))

            ' ExecuteSql returns the recordset of the final SELECT. The callers in this class read
            ' only its first row's Valor.
            Return ApuracaoIRPJCSLLReal.ExecuteSql(Sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Turns a comma-separated list of company codes into a canonical list for SQL. Each item is
    ''' trimmed and parsed as an invariant-culture integer, so " 3, 12" becomes "3,12". Any item
    ''' that is not an integer, including the empty item left by an empty input or a trailing comma,
    ''' throws ArgumentException naming it.
    ''' </summary>
    Private Shared Function FormatarListaEmpresas(ByVal empresas As String) As String
        Dim codigos As New List(Of String)
        For Each item As String In Convert.ToString(empresas).Split(","c)
            Dim codigo As Integer
            If Not Integer.TryParse(item.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, codigo) Then
                Throw New ArgumentException($"Código de empresa inválido: {item}")
            End If
            codigos.Add(codigo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Same query as the SPED variant, with LancSocietario postings always included.
    ''' </summary>
    Public Function BuscarLancamentosApuracao(ByVal NumeroDemonstrativo As Integer, ByVal ParteDemonstrativo As Integer, ByVal Empresas As String, ByVal Obra As String, ByVal Ano As Integer, ByVal MesInicial As Integer, ByVal MesFinal As Integer) As UAUADODB.Recordset
        Try
            Return BuscarLancamentosApuracaoInterno(NumeroDemonstrativo, ParteDemonstrativo, Empresas, Obra, Ano, MesInicial, MesFinal, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lets the caller decide whether LancSocietario postings join the LancFiscal ones. Otherwise
    ''' it matches BuscarLancamentosApuracao.
    ''' </summary>
    Public Function BuscarLancamentosApuracaoSPED(ByVal NumeroDemonstrativo As Integer, ByVal ParteDemonstrativo As Integer, ByVal Empresas As String, ByVal Obra As String, ByVal Ano As Integer, ByVal MesInicial As Integer, ByVal MesFinal As Integer, ConsiderarLancamentoSocietario As Boolean) As UAUADODB.Recordset
        Try
            Return BuscarLancamentosApuracaoInterno(NumeroDemonstrativo, ParteDemonstrativo, Empresas, Obra, Ano, MesInicial, MesFinal, ConsiderarLancamentoSocietario)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the loss balance carried into the period. With no earlier saved calculation of the
    ''' same type for the company, it returns the configuration's initial loss. Otherwise it reads
    ''' the balance saved on the period just before: the previous month, the previous quarter, or
    ''' quarter 4 of the previous year for quarter 1. When that exact period was never saved, it
    ''' returns 0, not an older balance.
    ''' </summary>
    Private Function BuscarPrejuizoAnterior(ByVal tipoApuracao As TipoApuracao, ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal mesInicial As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Decimal
        Dim configSPEDPisCofins As New GerConfigSPEDPisCofins
        Dim rsAux As Recordset
        Dim pesquisa As New Repositorio.ApuracaoIRPJCSLLReal
        Dim porcentUtiltz As New Repositorio.ApuracaoIRPJCSLLReal
        Dim confSPEDPisCornsApur As New Repositorio.ConfigSPEDPisCofinsApuracaoLucroReal
        Dim sql As New StringBuilder
        Dim vlrRetorno As Decimal

        Try
            sql.AppendLine(" SELECT Num_aicr ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLLReal ")
            sql.AppendLine(String.Format(" WHERE Empresa_aicr = {0}", Empresa))
            sql.AppendLine(String.Format("   AND TipoApur_aicr = {0}", CInt(tipoApuracao)))

            ' For monthly calculations, any saved month before the first day of MesInicial counts
            ' as earlier.
            If (tipoApuracao = TipoApuracao.Mensal) Then
                sql.AppendLine(String.Format("   AND MesAnoApuracao_aicr < {0}", FormatarDataBD(CDate("01/" & mesInicial & "/" & ano), False)))
            ElseIf (tipoApuracao = TipoApuracao.Trimestral) Then
                ' Quarter 1 has nothing earlier in its own year, so only earlier years count.
                ' Other quarters also accept an earlier quarter of the same year. The parentheses
                ' confine the OR to the period test, keeping the company and type conditions on
                ' both branches.
                If (trimestre = 1) Then
                    sql.AppendLine(String.Format("   AND YEAR(MesAnoApuracao_aicr) < {0}", ano))
                Else
                    sql.AppendLine(String.Format("   AND ((YEAR(MesAnoApuracao_aicr) = {0}", ano))
                    sql.AppendLine(String.Format("   AND Trimestre_aicr < {0})", trimestre))
                    sql.AppendLine(String.Format("   OR YEAR(MesAnoApuracao_aicr) < {0})", ano))
                End If
            End If

            pesquisa.loadDefaultView(sql.ToString)
            vlrRetorno = 0

            If Not pesquisa.DefaultView.EOF Then
                sql.Clear()
                sql.AppendLine(" SELECT ValTotPrejuizoFiscalAnterior_aicr ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLLReal ")
                sql.AppendLine(String.Format(" WHERE Empresa_aicr = {0}", Empresa))
                sql.AppendLine(String.Format("   AND TipoApur_aicr = {0}", CInt(tipoApuracao)))

                If (tipoApuracao = TipoApuracao.Mensal) Then
                    sql.AppendLine(String.Format("   AND MesAnoApuracao_aicr = {0}", FormatarDataBD(DateAdd("m", -1, "01/" & mesInicial & "/" & ano), False)))
                ElseIf (tipoApuracao = TipoApuracao.Trimestral) Then
                    If (trimestre = 1) Then
                        sql.AppendLine(String.Format("   AND YEAR(MesAnoApuracao_aicr) = {0}", ano - 1))
                        sql.AppendLine("   AND Trimestre_aicr = 4")
                    Else
                        sql.AppendLine(String.Format("   AND YEAR(MesAnoApuracao_aicr) = {0}", ano))
                        sql.AppendLine(String.Format("   AND Trimestre_aicr = {0}", trimestre - 1))
                    End If
                End If

                porcentUtiltz.loadDefaultView(sql.ToString)

                If Not porcentUtiltz.DefaultView.EOF Then
                    vlrRetorno = porcentUtiltz.DefaultView.Fields("ValTotPrejuizoFiscalAnterior_aicr").Value
                End If
            Else
                ' The initial loss is read from the first row that BuscarPrejuizoInicial returns
                ' for the configuration.
                vlrRetorno = configSPEDPisCofins.BuscarPrejuizoInicial(configuracao).DefaultView.Fields("ValorInicialPrejuizo_cspca").Value
            End If

            Return vlrRetorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the larger of the summed IRPJ offsets and the summed CSLL offsets of quarters 1 to 3
    ''' of the year; the fourth-quarter closing subtracts it from the carried loss. With no
    ''' quarterly calculation for the company in any year, it returns the configuration's initial
    ''' loss instead. The SUM query always yields one row, and ISNULL makes it 0 when the year has
    ''' no such quarters.
    ''' </summary>
    Private Function BuscarSomatorioPrejuizoAnteriorApuracaoTrimestral(ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Decimal

        Dim configSPEDPisCofins As New GerConfigSPEDPisCofins
        Dim pesquisa As New Repositorio.ApuracaoIRPJCSLLReal
        Dim porcentUtiltz As New Repositorio.ApuracaoIRPJCSLLReal
        Dim confSPEDPisCornsApur As New Repositorio.ConfigSPEDPisCofinsApuracaoLucroReal
        Dim sql As New StringBuilder
        Dim vlrRetorno As Decimal

        Try
            ' The existence check uses the repository's query API, combining the company and
            ' quarterly-type conditions with AND and returning only Num_aicr.
            pesquisa.Query.AddResultColumn("Num_aicr")
            pesquisa.Where.Empresa_aicr.Value = Empresa
            pesquisa.Where.TipoApur_aicr.Value = TipoApuracao.Trimestral

            pesquisa.Query.Load("AND")
            vlrRetorno = 0

            If Not pesquisa.DefaultView.EOF Then
                sql.AppendLine(" Select ISNULL(SUM(ValTotPrejuizoFiscalIRPJ_aicr),0) As ValTotPrejuizoFiscalIRPJ_aicr, ")
                sql.AppendLine("        ISNULL(SUM(ValTotPrejuizoFiscalCSLL_aicr),0) As ValTotPrejuizoFiscalCSLL_aicr ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLLReal ")
                sql.AppendLine(String.Format(" WHERE Empresa_aicr = {0}", Empresa))
                sql.AppendLine(String.Format("   And TipoApur_aicr = {0}", CInt(2)))
                sql.AppendLine(String.Format("   And YEAR(MesAnoApuracao_aicr) = {0}", ano))
                sql.AppendLine("   And Trimestre_aicr <> 4 ")

                porcentUtiltz.loadDefaultView(sql.ToString)

                If Not porcentUtiltz.DefaultView.EOF Then
                    If porcentUtiltz.DefaultView.Fields("ValTotPrejuizoFiscalIRPJ_aicr").Value > porcentUtiltz.DefaultView.Fields("ValTotPrejuizoFiscalCSLL_aicr").Value Then
                        vlrRetorno = porcentUtiltz.DefaultView.Fields("ValTotPrejuizoFiscalIRPJ_aicr").Value
                    Else
                        vlrRetorno = porcentUtiltz.DefaultView.Fields("ValTotPrejuizoFiscalCSLL_aicr").Value
                    End If
                End If
            Else
                vlrRetorno = configSPEDPisCofins.BuscarPrejuizoInicial(configuracao).DefaultView.Fields("ValorInicialPrejuizo_cspca").Value
            End If

            Return vlrRetorno

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Sums the payable amounts already saved for the company's type-1 calculations in months 1 to
    ''' MesInicial-1 of the year. The aggregate always returns one row, with ISNULL turning an empty
    ''' set into 0. MesInicial 1 gives BETWEEN 1 AND 0, which matches nothing.
    ''' </summary>
    Private Function BuscarValorImpostoAPagar(ByVal empresa As Integer, ByVal MesInicial As Integer, ByVal ano As Integer) As Repositorio.ApuracaoIRPJCSLLReal
        Dim rs As New Repositorio.ApuracaoIRPJCSLLReal
        Dim sql As New StringBuilder
        Try
            sql.AppendLine(" Select ISNULL(SUM(ValIRPJpagar_aicr),0) As ValIRPJpagar_aicr, ISNULL(SUM(ValCSLLpagar_aicr),0) As ValCSLLpagar_aicr ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLLReal ")
            sql.AppendLine(String.Format(" WHERE Empresa_aicr = {0}", empresa))
            sql.AppendLine("   And TipoApur_aicr = 1 ")
            sql.AppendLine(String.Format("   And YEAR(MesAnoApuracao_aicr) = {0} ", ano))
            sql.AppendLine(String.Format("   And MONTH(MesAnoApuracao_aicr) BETWEEN 1 And {0} ", MesInicial - 1))

            rs.loadDefaultView(sql.ToString)
            Return rs
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads one saved header by key, with the company name and the IRPJ and CSLL tax codes and
    ''' variations. The codes come through LEFT JOINs, so a header with no code still returns, with
    ''' those columns null. The INNER JOIN to Empresas drops a header whose company is missing.
    ''' </summary>
    Public Function ConsultarApuracaoPorChave(codigoApuracao As Integer) As Repositorio.ApuracaoIRPJCSLLReal
        Dim dados As New Repositorio.ApuracaoIRPJCSLLReal
        Dim sqlApuracao As New StringBuilder

        Try
            sqlApuracao.AppendLine("SELECT")
            sqlApuracao.AppendLine("   IRPJ.CodImposto_Cimp AS [CodImpostoIRPJ],")
            sqlApuracao.AppendLine("   IRPJ.Variacao_Cimp AS [VariacaoIRPJ],")
            sqlApuracao.AppendLine("   CSLL.CodImposto_Cimp AS [CodImpostoCSLL],")
            sqlApuracao.AppendLine("   CSLL.Variacao_Cimp AS [VariacaoCSLL],")
            sqlApuracao.AppendLine("   ApuracaoIRPJCSLLReal.*,")
            sqlApuracao.AppendLine("   [Empresas].[Desc_emp] ")
            sqlApuracao.AppendLine("FROM ApuracaoIRPJCSLLReal ")
            sqlApuracao.AppendLine("INNER JOIN [Empresas] AS [Empresas] ")
            sqlApuracao.AppendLine("   ON [ApuracaoIRPJCSLLReal].[Empresa_aicr] = [Empresas].[Codigo_emp] ")
            sqlApuracao.AppendLine("LEFT JOIN [CodigoImposto] AS [IRPJ] ")
            sqlApuracao.AppendLine("   ON [ApuracaoIRPJCSLLReal].[NumCimpIRPJ_aicr] = [IRPJ].[Num_Cimp] ")
            sqlApuracao.AppendLine("LEFT JOIN [CodigoImposto] AS [CSLL] ")
            sqlApuracao.AppendLine("   ON [ApuracaoIRPJCSLLReal].[NumCimpCSLL_aicr] = [CSLL].[Num_Cimp] ")
            sqlApuracao.AppendLine(String.Format("WHERE [ApuracaoIRPJCSLLReal].[Num_aicr] = {0}", codigoApuracao))

            dados.loadDefaultView(sqlApuracao.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Normalises the stored period date. Type 1 keeps year and month and sets day 1; any other
    ''' type becomes 1 January of the same year. The exact-date lookups in
    ''' _ConsultarApuracaoPorPeriodo rely on this.
    ''' </summary>
    Private Function _AjustarDataPeloTipoApuracao(tipoApuracao As Short, dataApuracao As DateTime) As DateTime
        Try
            If (tipoApuracao = 1) Then
                Return New Date(dataApuracao.Year, dataApuracao.Month, 1)
            Else
                Return New Date(dataApuracao.Year, 1, 1)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Checks that both arguments read as MM/yyyy, taking the month from the first two characters
    ''' and the year from the four after the separator. A parse or range failure is wrapped in an
    ''' exception quoting the value. The query receives the original strings, converted to Date
    ''' implicitly at that call.
    ''' </summary>
    Public Function ConsultarApuracaoMensal(codigoEmpresa As String, mesAnoInicial As String, mesAnoFinal As String) As Repositorio.ApuracaoIRPJCSLLReal
        Dim dataInicial As DateTime
        Dim dataFinal As DateTime

        Try
            dataInicial = New Date(Integer.Parse(mesAnoInicial.Substring(3, 4)), Integer.Parse(mesAnoInicial.Substring(0, 2)), 1)
        Catch ex As Exception
            Throw New Exception($"Mês/ano inicial inválido: {mesAnoInicial}", ex)
        End Try
        Try
            dataFinal = New Date(Integer.Parse(mesAnoFinal.Substring(3, 4)), Integer.Parse(mesAnoFinal.Substring(0, 2)), 1)
        Catch ex As Exception
            Throw New Exception($"Mês/ano final inválido: {mesAnoFinal}", ex)
        End Try

        Try
            Return _ConsultarApuracaoPorPeriodo(codigoEmpresa, TipoApuracao.Mensal, mesAnoInicial, mesAnoFinal, 0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Quarterly calculations are saved with 1 January of their year as the period date, so this
    ''' lookup matches that exact date. Trimestre 0 returns every quarter of the year, ordered by
    ''' quarter.
    ''' </summary>
    Public Function ConsultarApuracaoTrimestral(codigoEmpresa As String, trimestre As Short, ano As Integer) As Repositorio.ApuracaoIRPJCSLLReal
        Try
            Return _ConsultarApuracaoPorPeriodo(codigoEmpresa, TipoApuracao.Trimestral, New Date(ano, 1, 1), New Date(ano, 1, 1), trimestre)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shared period query for the public lookups and Gravar. Type 1 selects dates between the two
    ''' bounds, ordered by date. Any other type matches the start date exactly, optionally one
    ''' quarter, ordered by quarter. MesAno_Formatado cuts style 103 (dd/mm/yyyy) to mm/yyyy for
    ''' type 1 and takes the yyyy of style 112 otherwise.
    ''' </summary>
    Private Function _ConsultarApuracaoPorPeriodo(codigoEmpresa As String, tipoApuracao As Short, mesAnoInicial As Date, mesAnoFinal As Date, trimestre As Short) As Repositorio.ApuracaoIRPJCSLLReal
        Dim dados As New Repositorio.ApuracaoIRPJCSLLReal
        Dim sqlApuracao As New StringBuilder

        Try
            sqlApuracao.AppendLine("SELECT * FROM ( ")
            sqlApuracao.AppendLine("SELECT")
            sqlApuracao.AppendLine("   ApuracaoIRPJCSLLReal.*,")
            sqlApuracao.AppendLine("   IRPJ.CodImposto_Cimp As [CodImpostoIRPJ],")
            sqlApuracao.AppendLine("   IRPJ.Variacao_Cimp As [VariacaoIRPJ],")
            sqlApuracao.AppendLine("   CSLL.CodImposto_Cimp As [CodImpostoCSLL],")
            sqlApuracao.AppendLine("   CSLL.Variacao_Cimp As [VariacaoCSLL],")
            sqlApuracao.AppendLine("   [Empresas].[Desc_emp],")
            sqlApuracao.AppendLine("   [Empresas].[CGC_emp], ")
            sqlApuracao.AppendLine("   CASE TipoApur_aicr WHEN 1 Then")
            sqlApuracao.AppendLine("      SUBSTRING(CONVERT(VARCHAR, MesAnoApuracao_aicr, 103), 4, 7)")
            sqlApuracao.AppendLine("   ELSE")
            sqlApuracao.AppendLine("      SUBSTRING(CONVERT(VARCHAR, MesAnoApuracao_aicr, 112), 1, 4)")
            sqlApuracao.AppendLine("   END As MesAno_Formatado")
            sqlApuracao.AppendLine("FROM ApuracaoIRPJCSLLReal ")
            sqlApuracao.AppendLine("INNER JOIN [Empresas] As [Empresas] On [ApuracaoIRPJCSLLReal].[Empresa_aicr] = [Empresas].[Codigo_emp] ")
            sqlApuracao.AppendLine("LEFT JOIN [CodigoImposto] As [IRPJ] On [ApuracaoIRPJCSLLReal].[NumCimpIRPJ_aicr] = [IRPJ].[Num_Cimp] ")
            sqlApuracao.AppendLine("LEFT JOIN [CodigoImposto] As [CSLL] On [ApuracaoIRPJCSLLReal].[NumCimpCSLL_aicr] = [CSLL].[Num_Cimp] ")
            sqlApuracao.AppendLine("WHERE [ApuracaoIRPJCSLLReal].[Empresa_aicr] In (" & FormatarListaEmpresas(codigoEmpresa) & ")")
            sqlApuracao.AppendLine("   AND [ApuracaoIRPJCSLLReal].[TipoApur_aicr] = " & tipoApuracao)

            If (tipoApuracao = 1) Then
                sqlApuracao.AppendLine("   AND [ApuracaoIRPJCSLLReal].[MesAnoApuracao_aicr] BETWEEN " & FormatarDataBD(mesAnoInicial, False) & " And " & FormatarDataBD(mesAnoFinal, False))
                sqlApuracao.AppendLine(" ) AS ApuracaoReal ")
                sqlApuracao.AppendLine("ORDER BY [MesAnoApuracao_aicr]")
            Else
                If (trimestre > 0) Then
                    sqlApuracao.AppendLine("   AND [ApuracaoIRPJCSLLReal].[Trimestre_aicr] = " & trimestre)
                End If
                sqlApuracao.AppendLine("   AND [ApuracaoIRPJCSLLReal].[MesAnoApuracao_aicr] = " & FormatarDataBD(mesAnoInicial, False))
                sqlApuracao.AppendLine(" ) AS ApuracaoReal ")
                sqlApuracao.AppendLine("ORDER BY [Trimestre_aicr]")
            End If

            dados.loadDefaultView(sqlApuracao.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reloads a saved calculation's per-company rows into the value work table, so the screen and
    ''' a later Gravar see them as if just calculated. The table is emptied, refilled from
    ''' ApuracaoIRPJCSLLRealValor by key, then read back with company names. The per-project work
    ''' table is not touched.
    ''' </summary>
    Public Function CriarDetalhamentoTemporario(codigoApuracao As Integer) As Repositorio.ApuracaoIRPJCSLLRealValor
        Dim dados As New Repositorio.ApuracaoIRPJCSLLRealValor
        Dim sql As New StringBuilder

        Try
            'Limpa as informações da tabela temporária
            dados.ExecuteSql($"DELETE FROM {Me.tabTempApuracaoValor}")

            sql.Clear()
            sql.AppendLine($"INSERT INTO {Me.tabTempApuracaoValor} (Empresa_aicrv, ValResultado_aicrv, ValAdicoesIRPJ_aicrv,")
            sql.AppendLine("   ValAdicoesCSLL_aicrv, ValExclusoesIRPJ_aicrv, ValExclusoesCSLL_aicrv, ValCreditoIRRF_aicrv, ValCreditoCSLL_aicrv)")

            sql.AppendLine("Select Empresa_aicrv, ValResultado_aicrv, ValAdicoesIRPJ_aicrv,")
            sql.AppendLine("   ValAdicoesCSLL_aicrv, ValExclusoesIRPJ_aicrv, ValExclusoesCSLL_aicrv, ValCreditoIRRF_aicrv, ValCreditoCSLL_aicrv")
            sql.AppendLine("FROM ApuracaoIRPJCSLLRealValor")
            sql.AppendLine($"WHERE NumAicr_aicrv = {codigoApuracao} ")
            dados.ExecuteSql(sql.ToString)

            sql.Clear()
            sql.AppendLine("Select V.*, Empresas.Desc_emp")
            sql.AppendLine("FROM " & Me.tabTempApuracaoValor & " As V")
            sql.AppendLine("INNER JOIN Empresas On Empresas.Codigo_emp = V.Empresa_aicrv")

            dados.loadDefaultView(sql.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Reads the value work table as it stands, joined to company names. Rows whose company is
    ''' missing from Empresas are left out by the INNER JOIN.
    ''' </summary>
    Public Function ConsultarDetalhamentoAposApuracao() As Repositorio.ApuracaoIRPJCSLLRealValor
        Dim dados As New Repositorio.ApuracaoIRPJCSLLRealValor
        Dim sqlDetalhamento As New StringBuilder

        Try
            sqlDetalhamento.AppendLine("Select V.*, Empresas.Desc_emp")
            sqlDetalhamento.AppendLine("FROM " & Me.tabTempApuracaoValor & " As V")
            sqlDetalhamento.AppendLine("INNER JOIN Empresas On Empresas.Codigo_emp = V.Empresa_aicrv")

            dados.loadDefaultView(sqlDetalhamento.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same shape as the work-table read, but taken from the saved detail rows of one calculation.
    ''' </summary>
    Public Function ConsultarDetalhamentoApuracaoPorChave(codigoApuracao As Integer) As Repositorio.ApuracaoIRPJCSLLRealValor
        Dim dados As New Repositorio.ApuracaoIRPJCSLLRealValor
        Dim sqlDetalhamento As New StringBuilder

        Try
            sqlDetalhamento.AppendLine("Select V.*, Empresas.Desc_emp")
            sqlDetalhamento.AppendLine("FROM ApuracaoIRPJCSLLRealValor As V")
            sqlDetalhamento.AppendLine("INNER JOIN Empresas On Empresas.Codigo_emp = V.Empresa_aicrv")
            sqlDetalhamento.AppendLine($"WHERE NumAicr_aicrv = {codigoApuracao}")

            dados.loadDefaultView(sqlDetalhamento.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists the payment processes linked to a calculation, with the total and count of their
    ''' installments. Installments come from Parc_Proc at value plus surcharge minus discount, and
    ''' from ContasPagas at the paid value. A process with rows in both counts both in ValorParc and
    ''' QtdeParcelas. NOLOCK reads without shared locks and can see uncommitted rows.
    ''' </summary>
    Public Function ConsultarPagamentos(codigoApuracao As Integer) As Repositorio.ApuracaoIRPJCSLLRealPagamento
        Dim dados As New Repositorio.ApuracaoIRPJCSLLRealPagamento
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("SELECT Empresa_aicrp, Obra_aicrp, NumProc_aicrp, NumAicr_aicrp, Tipo_aicrp,")
            sql.AppendLine("   SUM(Parcelas.ValorParc) AS ValorParc, COUNT(NumProc_aicrp) as QtdeParcelas")
            sql.AppendLine("FROM ApuracaoIRPJCSLLRealPagamento With (NOLOCK) ")
            sql.AppendLine("INNER JOIN ( ")
            sql.AppendLine("    Select Case Parc_Proc.StatusParc_proc When 3 Then 1 Else Parc_Proc.StatusParc_proc End As StatusParc, ")
            sql.AppendLine("           (Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc As ValorParc, ")
            sql.AppendLine("           Empresa_Proc, Obra_Proc, Num_Proc ")
            sql.AppendLine("    FROM Parc_Proc With (NOLOCK) ")
            sql.AppendLine("    UNION ALL")
            sql.AppendLine("    Select 2 As StatusParc, ContasPagas.ValorProc_Pag As ValorParc, Empresa_pag, ObraProc_Pag, NumProc_Pag ")
            sql.AppendLine("    FROM ContasPagas With (NOLOCK) ")
            sql.AppendLine(") As Parcelas ")
            sql.AppendLine("On Parcelas.Empresa_Proc = ApuracaoIRPJCSLLRealPagamento.Empresa_aicrp ")
            sql.AppendLine("    And Parcelas.Obra_Proc = ApuracaoIRPJCSLLRealPagamento.Obra_aicrp ")
            sql.AppendLine("    And Parcelas.Num_Proc = ApuracaoIRPJCSLLRealPagamento.NumProc_aicrp ")
            sql.AppendLine($"WHERE NumAicr_aicrp = {codigoApuracao} ")
            sql.AppendLine("GROUP BY Empresa_aicrp, Obra_aicrp, NumProc_aicrp, NumAicr_aicrp, Tipo_aicrp")

            dados.loadDefaultView(sql.ToString)

            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' True when at least one payment process row references the calculation. The COUNT query
    ''' always returns one row, so there is always a value to parse.
    ''' </summary>
    Public Function ExisteProcessoPagto(codigoApuracao As Integer) As Boolean
        Dim dados As New Repositorio.ApuracaoIRPJCSLLRealPagamento
        Dim sql As New StringBuilder

        Try
            sql.AppendLine("Select COUNT(*) As C")
            sql.AppendLine("FROM ApuracaoIRPJCSLLRealPagamento With (NOLOCK) ")
            sql.AppendLine($"WHERE NumAicr_aicrp = {codigoApuracao} ")

            dados.loadDefaultView(sql.ToString)

            Return Integer.Parse(dados.GetColumn("C")) > 0
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Saves a calculation. With gravarSomenteAlteracoes, only the IRPJ and CSLL tax-code links of
    ''' header Num_aicr change. Otherwise, in one transaction, it deletes any saved calculation for
    ''' the same company, type, period date and quarter, inserts the new header and reads its key
    ''' back, and copies the detail rows from the two work tables set by AtribuirNomeTabelasTemp.
    ''' Returns the header key.
    ''' </summary>
    Public Function Gravar(ByVal infoApuracao As ApuracaoIRPJCSLLRealInfo, Optional ByVal gravarSomenteAlteracoes As Boolean = False) As Integer
        Dim dados As New Repositorio.ApuracaoIRPJCSLLReal
        Dim clsApuracaoDetalhamento As New Repositorio.ApuracaoIRPJCSLLRealValor
        Dim sqlGravacao As New StringBuilder
        Dim rsAuxiliar As New Recordset
        Dim codigoApuracao As Integer = 0
        Dim vlIRPJ, vlCSLL As String

        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            ' Acerta o campo MesAnoApuracao_aicr, setando o dia para 1 (para apurações) ou 1/1 para trimestrais
            infoApuracao.MesAnoApuracao_aicr = Me._AjustarDataPeloTipoApuracao(infoApuracao.TipoApur_aicr, infoApuracao.MesAnoApuracao_aicr)

            ' Carrega os dados do período que está sendo calculado
            dados = Me._ConsultarApuracaoPorPeriodo(infoApuracao.Empresa_aicr _
                                                                 , infoApuracao.TipoApur_aicr _
                                                                 , infoApuracao.MesAnoApuracao_aicr _
                                                                 , infoApuracao.MesAnoApuracao_aicr _
                                                                 , infoApuracao.Trimestre_aicr)

            ' A tax code that is null or not positive is written as SQL NULL; otherwise the number
            ' is written with a period as decimal separator.
            If infoApuracao.IsColumnNull(infoApuracao.ColumnNames.NumCimpIRPJ_aicr) OrElse infoApuracao.NumCimpIRPJ_aicr <= 0 Then
                vlIRPJ = "NULL"
            Else
                vlIRPJ = infoApuracao.NumCimpIRPJ_aicr.ToString.Replace(",", ".")
            End If

            If infoApuracao.IsColumnNull(infoApuracao.ColumnNames.NumCimpCSLL_aicr) OrElse infoApuracao.NumCimpCSLL_aicr <= 0 Then
                vlCSLL = "NULL"
            Else
                vlCSLL = infoApuracao.NumCimpCSLL_aicr.ToString.Replace(",", ".")
            End If

            ' This path runs outside any transaction, does not use the period lookup above and
            ' copies no work-table rows.
            If gravarSomenteAlteracoes Then
                ' Grava somente informações de tela de apuração (Ex: codigos da CSLL e IRPJ)
                sqlGravacao.Clear()
                sqlGravacao.AppendLine("UPDATE ApuracaoIRPJCSLLReal")
                sqlGravacao.AppendLine($"Set NumCimpIRPJ_aicr = {vlIRPJ}, NumCimpCSLL_aicr = {vlCSLL}")
                sqlGravacao.AppendLine($"WHERE Num_aicr = {infoApuracao.Num_aicr}")

                dados.ExecuteSql(sqlGravacao.ToString)

                codigoApuracao = infoApuracao.Num_aicr
            Else
                Try
                    ' The transaction covers the delete of the old period and every insert below,
                    ' so a failure leaves the previously saved calculation in place.
                    trans.BeginTransaction()

                    ' Only the first header found for the period is deleted.
                    ' ExcluirApuracaoPorChave sees the open transaction through NestingCount and
                    ' joins it instead of committing on its own.
                    If Not dados.DefaultView.EOF Then
                        ' Apaga todas as informações daquele período
                        ' Exclui o cabeçalho e todos os detalhamentos daquele período
                        Me.ExcluirApuracaoPorChave(dados.DefaultView.Fields("Num_aicr").Value)
                    End If

                    'Insere os novos dados da apuração
                    sqlGravacao.Clear()
                    ' SET NOCOUNT ON suppresses the INSERT's row-count message, so the recordset
                    ' ExecuteSql hands back is the one from the SCOPE_IDENTITY select.
                    sqlGravacao.AppendLine("SET NOCOUNT ON")
                    sqlGravacao.AppendLine("insert into ApuracaoIRPJCSLLReal (Empresa_aicr, TipoApur_aicr, MesAnoApuracao_aicr, Trimestre_aicr,")
                    sqlGravacao.AppendLine("   ValTotResultado_aicr, ValTotAdicoesIRPJ_aicr, ValTotAdicoesCSLL_aicr, ValTotExclusoesIRPJ_aicr, ValTotExclusoesCSLL_aicr,")
                    sqlGravacao.AppendLine("   ValTotLucroRealIRPJ_aicr, ValTotLucroRealCSLL_aicr, ValTotPrejuizoFiscalAnterior_aicr,")
                    sqlGravacao.AppendLine("   ValTotPrejuizoFiscalIRPJ_aicr, ValTotPrejuizoFiscalCSLL_aicr,")
                    sqlGravacao.AppendLine("   ValCreditoIRRFProxExercicio_aicrv, ValCreditoCSLLProxExercicio_aicrv,")
                    sqlGravacao.AppendLine("   ValTotBaseIRPJ_aicr, ValIRPJ_aicr, ValAdicIRPJ_aicr, ValTotCreditoIRRF_aicr, ValIRPJliquido_aicr,")
                    sqlGravacao.AppendLine("   ValIRPJpagar_aicr, ValTotBaseCSLL_aicr, ValCSLL_aicr, ValTotCreditoCSLL_aicr, ValCSLLliquido_aicr, ValCSLLpagar_aicr,")
                    sqlGravacao.AppendLine("   NumCimpIRPJ_aicr, NumCimpCSLL_aicr, UsrCad_aicr, DataCad_aicr)")
                    sqlGravacao.AppendLine("Values (")

                    sqlGravacao.AppendFormat("{0},", infoApuracao.Empresa_aicr)
                    sqlGravacao.AppendFormat("{0},", infoApuracao.TipoApur_aicr)
                    ' The date is formatted by the current culture and converted by SQL Server
                    ' with style 105 (dd-mm-yyyy).
                    sqlGravacao.AppendFormat("CONVERT(DATETIME,'{0}',105),", infoApuracao.MesAnoApuracao_aicr)

                    ' trimestre ZERO => mensal
                    If infoApuracao.TipoApur_aicr = 1 Then
                        sqlGravacao.Append("NULL,")
                    Else
                        sqlGravacao.AppendFormat("{0},", infoApuracao.Trimestre_aicr)
                    End If

                    ' AdicionarNumero appends each value followed by a comma, in the same order as
                    ' the column list above. Adding or removing a column means editing both lists
                    ' together.
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotResultado_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotAdicoesIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotAdicoesCSLL_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotExclusoesIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotExclusoesCSLL_aicr)

                    ' Campos calculados
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotLucroRealIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotLucroRealCSLL_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotPrejuizoFiscalAnterior_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotPrejuizoFiscalIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotPrejuizoFiscalCSLL_aicr)

                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValCreditoIRRFProxExercicio_aicrv)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValCreditoCSLLProxExercicio_aicrv)

                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotBaseIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValAdicIRPJ_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotCreditoIRRF_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValIRPJliquido_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValIRPJpagar_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotBaseCSLL_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValCSLL_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValTotCreditoCSLL_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValCSLLliquido_aicr)
                    Me.AdicionarNumero(sqlGravacao, infoApuracao.ValCSLLpagar_aicr)

                    sqlGravacao.Append(vlIRPJ).Append(",")
                    sqlGravacao.Append(vlCSLL).Append(",")

                    sqlGravacao.AppendFormat("'{0}',", Replace(infoApuracao.UsrCad_aicr, "'", "''"))
                    sqlGravacao.AppendFormat("CONVERT(DATETIME,'{0}',105)", infoApuracao.DataCad_aicr)
                    sqlGravacao.AppendLine(")")

                    ' Busca o código gerado 
                    ' The new key is read in the same batch as the insert, from the identity
                    ' value generated by that insert.
                    sqlGravacao.AppendLine("SELECT SCOPE_IDENTITY() AS Num_aicr")
                    sqlGravacao.AppendLine("SET NOCOUNT OFF")

                    ' The key is the Num_aicr field of the recordset that ExecuteSql returns for
                    ' this batch.
                    codigoApuracao = dados.ExecuteSql(sqlGravacao.ToString).Fields("Num_aicr").Value

                    ' Grava os valores
                    sqlGravacao.Clear()
                    ' Detail rows come from the work tables named in the fields, not from the
                    ' tables passed to CalcularIRPJCSLLLucroReal. Every row they hold is copied
                    ' under the new key, whichever calculation or reload produced it.
                    sqlGravacao.AppendLine("INSERT INTO ApuracaoIRPJCSLLRealValor (NumAicr_aicrv, Empresa_aicrv, ValResultado_aicrv, ValAdicoesIRPJ_aicrv,")
                    sqlGravacao.AppendLine("   ValAdicoesCSLL_aicrv, ValExclusoesIRPJ_aicrv, ValExclusoesCSLL_aicrv, ValCreditoIRRF_aicrv, ValCreditoCSLL_aicrv)")
                    sqlGravacao.AppendLine($"SELECT {codigoApuracao}, Empresa_aicrv, ValResultado_aicrv, ValAdicoesIRPJ_aicrv,")
                    sqlGravacao.AppendLine("   ValAdicoesCSLL_aicrv, ValExclusoesIRPJ_aicrv, ValExclusoesCSLL_aicrv, ValCreditoIRRF_aicrv, ValCreditoCSLL_aicrv")
                    sqlGravacao.AppendLine($"FROM {Me.tabTempApuracaoValor}")

                    clsApuracaoDetalhamento.ExecuteSql(sqlGravacao.ToString)

                    ' Grava os empresas/obras
                    sqlGravacao.Clear()
                    sqlGravacao.AppendLine("INSERT INTO ApuracaoIRPJCSLLRealEmpObra (NumAicr_aicreo, Empresa_aicreo, Obra_aicreo, PorcResultado_aicreo,")
                    sqlGravacao.AppendLine("    ValIRPJpagar_aicreo, ValCSLLpagar_aicreo)")
                    sqlGravacao.AppendLine($"SELECT {codigoApuracao}, Empresa_aicreo, Obra_aicreo, PorcResultado_aicreo,")
                    sqlGravacao.AppendLine("    ValIRPJpagar_aicreo, ValCSLLpagar_aicreo")
                    sqlGravacao.AppendLine($"FROM {Me.tabTempApuracaoEmpObra}")

                    clsApuracaoDetalhamento.ExecuteSql(sqlGravacao.ToString)

                    clsApuracaoDetalhamento.Dispose()

                    trans.CommitTransaction()
                Catch ex As Exception
                    ' Rollback undoes the delete and the inserts. The error then reaches the outer
                    ' handler, so the status event is not raised.
                    trans.RollbackTransaction()

                    Throw ex
                End Try

            End If

            ' Raised once at 100 percent on both paths after the write succeeds; no intermediate
            ' progress is reported.
            RaiseEvent StatusGravacaoApuracaoIRPJCSLLReal(100, "Apuração de IRPJ/CSLL Lucro Real gravada com sucesso.")

            ' Retorna o código da nova apuração
            Return codigoApuracao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Double.ToString uses the current culture, so a comma decimal separator is replaced with a
    ''' period for SQL, and the list separator follows when adicionarVirgula is set. Under a comma
    ''' culture 1234.5 prints as 1234,5 and is written as 1234.5.
    ''' </summary>
    Private Sub AdicionarNumero(linhas As StringBuilder, valor As Double, Optional adicionarVirgula As Boolean = True)
        Try
            linhas.AppendFormat("{0}", valor.ToString.Replace(",", "."))
            If adicionarVirgula Then linhas.Append(", ")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a saved calculation: value detail rows first, then project rows, then the header
    ''' through the repository's Delete. It opens and commits its own transaction only when none is
    ''' active (NestingCount 0); called from Gravar, it runs inside Gravar's transaction.
    ''' </summary>
    Public Sub ExcluirApuracaoPorChave(ByVal CodigoApuracao As Integer)
        Dim clsApuracaoIRPJCSLLReal As New Repositorio.ApuracaoIRPJCSLLReal
        Dim sqlExclusao As New StringBuilder

        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim criouTransacao As Boolean
        Try
            criouTransacao = trans.NestingCount = 0
            If criouTransacao Then trans.BeginTransaction()

            ' Exclui Valores detalhados
            sqlExclusao.Clear()
            sqlExclusao.AppendFormat("DELETE FROM ApuracaoIRPJCSLLRealValor WHERE NumAicr_aicrv = {0}", CodigoApuracao)

            clsApuracaoIRPJCSLLReal.ExecuteSql(sqlExclusao.ToString)

            ' Exclui Obra/Empresa
            sqlExclusao.Clear()
            sqlExclusao.AppendFormat("DELETE FROM ApuracaoIRPJCSLLRealEmpObra WHERE NumAicr_aicreo = {0}", CodigoApuracao)

            clsApuracaoIRPJCSLLReal.ExecuteSql(sqlExclusao.ToString)

            ' Exclui Cabecalho

            clsApuracaoIRPJCSLLReal.Delete(CodigoApuracao)

            If criouTransacao Then trans.CommitTransaction()

            clsApuracaoIRPJCSLLReal.Dispose()
        Catch ex As Exception
            trans.RollbackTransaction()

            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Standard dispose pattern. The class's own fields are two strings, so both paths only mark
    ''' the instance as disposed.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If
        End If
        Me.disposedValue = True
    End Sub
#End Region
#Region "Enumeradores"
    'Tipos de lançamento do detalhamentoIRPJCSLL
    Private Enum TipoLancamento
        AdicaoIRPJ = 0
        ExclusaoIRPJ = 1
        CreditoIRRF = 2
        AdicaoCSLL = 3
        ExclusaoCSLL = 4
        CreditoCSLL = 5
    End Enum
    Private Enum TipoImpostoApuracao
        IRPJ = 0
        CSLL = 1
    End Enum
#End Region

#Region "Eventos"
    ''' <summary>
    ''' Raised by Gravar with a percentage and a message once the save completes.
    ''' </summary>
    Public Event StatusGravacaoApuracaoIRPJCSLLReal(ByVal Percentual As Integer, ByVal EtapaGravacao As String)
#End Region
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
