' Builds and runs SQL Server queries that report a site's budget inputs against its control items:
' quantities ordered, bought and contracted, balances, and amounts distributed over the schedule.
' ConsultarItensControleFisicoParaAssistPedido concatenates a large query and can narrow it by
' description, service or category lists. MontarListaFiltro validates and rebuilds those lists
' before they are inserted into an IN clause. MontarConsultarValorDistribuidoItensABCCronograma
' only returns a grouped SQL string for the caller to run. ObterListaInsumo turns an array into a
' quoted code list, and ConsultarItensOrcadosSinterioListaControlePorObra assembles its query
' through the DAL builder of CurvaABC.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.uau.Dal.Interfaces
Imports UAU.Injector
Imports System.Data.SqlClient

Partial Public Class GerControleFisicoOrcamento

#Region "#COMPRATORIA#"

    ''' <summary>
    ''' Returns an InsumosGeral loaded with one row per distinct control item of the control record
    ''' for the company and site. Each row also gets the month's scheduled distribution of its
    ''' linked budget input.
    ''' </summary>
    Public Function ConsultarItensControleFisicoParaAssistPedido(ByVal empresa As Int16, ByVal obra As String,
                                                                 ByVal mesValorDistribuidoIns As DateTime,
                                                                 ByVal filtroDescIns As String,
                                                                 ByVal tipofiltro As enmFiltroAssistPedido,
                                                                 ByVal filtro As String, Optional ByVal strUF As String = "") _
                                                             As InsumosGeral

        Try

            Dim DadosInsumo As New InsumosGeral
            Dim objCfo As New ControleFisicoOrcamentoInfo
            Dim sql As New StringBuilder

            ' The range start is the argument formatted as passed, without moving it to the first
            ' of the month, so a mid-month date shortens the range. The end comes from
            ' RetornaInicioFimMes with FinalMes.
            Dim dataInicial = MetodosGerais.FormatarDataBD(mesValorDistribuidoIns, False)
            Dim dataFinal = MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Comp.Enumeradores.TipoDataRetorno.FinalMes, mesValorDistribuidoIns), False)

            Dim getData As New GerInsumosGeral

            ' Only the control number Num_cfo of this record is used, in the inner WHERE, to pick
            ' the items.
            objCfo = ConsultarControleFisicoPorEmpresaObra(empresa, obra)

            With sql

                ' The inner SELECT is wrapped in SELECT * so the outer WHERE and GROUP BY can use
                ' its aliases. NULLIF turns a zero budgeted amount into NULL, and COALESCE then
                ' gives 0: linked 30 of 120 gives 0.25, and linked 30 of 0 gives 0.
                .AppendLine("SELECT * FROM (Select COALESCE(ItensCurvaABC.QuantidadeVinculada_iabc / NULLIF(ItensCurvaABC.QuantValor_iabc,0), 0) As PercConsumido_iabc, ")
                .AppendLine("       CurvaABC.EmpresaOrc_abc, ")
                .AppendLine("       CurvaABC.ObraOrc_abc, ")
                .AppendLine("       CurvaABC.CodOrc_abc, ")
                .AppendLine("       ItensControleFisicoOrcamento.CodIns_icfo AS Cod_ins, ")
                .AppendLine("       InsumosGeral.Descr_ins, CodUn_UnIns, DescCatIns, InsumosGeral.Cap_Ins, InsumosGeral.Est_Ins, InsumosGeral.CodDeprec_ins, InsumosGeral.Anexos_Ins, InsumosGeral.Patrimonio_ins, InsumosGeral.CategMovFin_ins, ")
                .AppendLine("       InsumosGeral.Categ_ins, ISNULL(ItensCurvaABC.QuantidadeVinculada_iabc,0) As QuantidadeVinculada_iabc, ISNULL(ItensCurvaABC.Quantidade_iabc,0) As Quantidade_iabc,  ")
                .AppendLine("       ItensCurvaABC.CodigoInsumo_iabc, DescVinc, ItensCurvaABC.CodUn_iabc, CategVinc, ")
                .AppendLine("       ItensControleFisicoOrcamento.QuantidadeEmPedido_icfo, ItensControleFisicoOrcamento.QuantidadeComprasRealizadas_icfo, ")
                .AppendLine("       DescCatVinc, ItensControleFisicoOrcamento.quantidadeEmContrato_icfo,  ")
                ' ISNULL wraps the whole difference, so Saldo is 0 when either operand is NULL.
                ' For 120 budgeted and 30 linked it is 90.
                .AppendLine("       ItensControleFisicoOrcamento.TipoControle_icfo,  ISNULL(ItensCurvaABC.QuantValor_iabc,0) As QuantValor_iabc, ISNULL(ItensCurvaABC.QuantValor_iabc - QuantidadeVinculada_iabc,0) AS Saldo,  ")
                .AppendLine("       ISNULL(TotalDistInsumoMes, 0) AS  TotalDistInsumoMes, ")
                .AppendLine("       ISNULL(GrpInsOrc ,0) AS Tipo_ins, COALESCE(AcordoCorporativoInsumosUF.EmAcordo_aciuf, 0) As UtilizaEmAcordo, Empresa_cio,
                                CASE 
		                           WHEN ItensControleFisicoOrcamento.CodIns_icfo is null THEN 0
		                           ELSE 1
	                            END UtilizaEmLFF")
                .AppendLine("FROM ItensControleFisicoOrcamento")
                ' These joins are LEFT joins with the active flags inside ON, so control items
                ' survive when the header or curve row is inactive or missing. Their curve columns
                ' then come out NULL.
                .AppendLine("   LEFT JOIN ControleFisicoOrcamento On ControleFisicoOrcamento.Num_cfo = ItensControleFisicoOrcamento.NumCfo_icfo AND ControleFisicoOrcamento.AtInat_cfo = 1")
                .AppendLine("   LEFT JOIN CurvaABC On CurvaABC.Num_abc = ControleFisicoOrcamento.NumAbc_cfo AND CurvaABC.AtInat_abc = 1")
                .AppendLine("   LEFT JOIN ItensCurvaABC On ItensCurvaABC.Num_iabc = ItensControleFisicoOrcamento.NumIabc_icfo")
                ' Alias c supplies Empresa_cio, which the outer WHERE tests to tell whether the
                ' linked input really exists in this budget.
                .AppendLine("   left join CInsOrca c on c.Empresa_cio = CurvaABC.EmpresaOrc_abc and c.Obra_cio = CurvaABC.ObraOrc_abc and c.Ins_cio = ItensCurvaABC.CodigoInsumo_iabc and c.NumOrca_cio = CurvaABC.CodOrc_abc")
                ' INNER JOIN drops any control item whose input code has no row in InsumosGeral.
                .AppendLine("   INNER JOIN InsumosGeral On InsumosGeral.Cod_ins = ItensControleFisicoOrcamento.CodIns_icfo")

                'CRONOGRAMA
                .AppendLine("   OUTER APPLY( SELECT CASE WHEN TipoControle_icfo = 0 THEN ")
                ' Per row, the schedule rows in the period are summed as quantity times
                ' coefficient when TipoControle_icfo is 0, and times price as well otherwise. Qtde
                ' 10 and Coef 2.5 give 25; with price 4 they give 100.
                .AppendLine("                            SUM(ISNULL(Qtde_plm, 0) * ISNULL(Coef_cio, 0)) ")
                .AppendLine("                       ELSE ")
                .AppendLine("                            SUM(ISNULL(Qtde_plm, 0) * ISNULL(Coef_cio, 0) * ISNULL(Preco_cio, 0)) End  TotalDistInsumoMes    ")
                .AppendLine("                  FROM PlanilhaCronograma  ")
                ' For each schedule row, this finds the composition-input rows of the same budget
                ' and service that use the curve item's input. Schedule rows without one
                ' contribute 0 through the ISNULLs.
                .AppendLine("             OUTER APPLY(SELECT CInsOrca.Comp_cio, Coef_cio, CInsOrca.Preco_cio  ")
                .AppendLine("                           FROM CInsOrca ")
                .AppendLine("                          WHERE CInsOrca.Empresa_cio = PlanilhaCronograma.Empresa_plm ")
                .AppendLine("                            AND CInsOrca.Obra_cio = PlanilhaCronograma.Obra_plm  ")
                .AppendLine("                            AND CInsOrca.NumOrca_cio =  PlanilhaCronograma.NumOrca_plm  ")
                .AppendLine("                            AND CInsOrca.Ins_cio = CodigoInsumo_iabc
                                                     AND CInsOrca.Comp_cio = PlanilhaCronograma.Serv_plm) InsOrca ")
                ' empresa is a number and is written in directly. obra has its quotes doubled
                ' because it sits inside a string literal.
                .AppendLine(String.Format("    WHERE Empresa_plm = {0} ", empresa))
                .AppendLine(String.Format("      AND Obra_plm = '{0}' ", Replace(obra, "'", "''")))
                .AppendLine("       AND NumOrca_plm = CurvaABC.CodOrc_abc ")
                ' BETWEEN includes both ends, so periods dated on the first or last day both
                ' count.
                .AppendLine(String.Format("      AND Periodo_plm BETWEEN {0} AND {1}) AS CronogramaInsOrc ", dataInicial, dataFinal))

                ' Together with Padrao_UnIns = 1 below, this keeps only the default unit row of
                ' each input.
                .AppendLine("INNER JOIN UnidInsumoGeral AS UnidInsumoGeral ")
                .AppendLine("  ON  InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns ")

                ' Adds the linked input's description and category, plus both categories shown as
                ' "code - description". Inputs with no match give NULL rather than dropping the
                ' row.
                .AppendLine("OUTER APPLY(SELECT ig.Descr_ins As DescVinc, ig.Categ_ins As CategVinc   FROM InsumosGeral ig WHERE  ig.Cod_ins = ItensCurvaABC.CodigoInsumo_iabc) AS tabInsVinc ")
                .AppendLine("OUTER APPLY(SELECT categoriaIns.Codigo_cger + ' - ' + categoriaIns.Desc_cger AS DescCatIns FROM CategoriasdeInsumo AS categoriaIns  WHERE  categoriaIns.Codigo_cger = InsumosGeral.Categ_ins) AS TabCatiIns ")
                .AppendLine("OUTER APPLY(SELECT CatInsOrc.Codigo_cger + ' - ' + CatInsOrc.Desc_cger AS DescCatVinc FROM CategoriasdeInsumo As CatInsOrc  Where CatInsOrc.Codigo_cger = CategVinc) As TabCatVinc ")
                ' Grouping by type and composition yields one row per composition that uses the
                ' input. An input used in several services therefore repeats the outer row, and
                ' the service and category filters test Comp_cio on these rows.
                .AppendLine("OUTER APPLY(SELECT CIns.Tipo_cio As GrpInsOrc , CIns.Comp_cio FROM CInsOrca CIns Where CIns.Empresa_cio = CurvaABC.EmpresaOrc_abc and  CIns.Obra_cio =  CurvaABC.ObraOrc_abc  and CIns.Ins_cio = CodigoInsumo_iabc And CIns.NumOrca_cio = CurvaABC.CodOrc_abc Group By CIns.Tipo_cio , CIns.Comp_cio) As GrupoInsumo ")

                'LEFT JOIN COM AS POSSIVEIS UNIDADES DE FEDERAÇÃO QUE O INSUMO PODE TER ACORDO E NÃO TER ACORDO 
                .AppendLine(String.Format("LEFT JOIN ({0}) As AcordoCorporativoInsumosUF ON AcordoCorporativoInsumosUF.CodIns_aciuf = ItensControleFisicoOrcamento.CodIns_icfo ", getData.MontaSQLAcordoCorporativoInsumosUFInsGeral(empresa, obra, strUF)))

                ' Num_cfo is concatenated directly, so it depends on the record looked up above.
                .AppendLine("  WHERE NumCfo_icfo = " & objCfo.Num_cfo)
                .AppendLine("    AND UnidInsumoGeral.Padrao_UnIns = 1 ")
                .AppendLine("    AND InsumosGeral.AtInat_ins = 0 ")
                .AppendLine("    AND InsumosGeral.Conf_ins = 1 ")

                ' filtroDescIns is used as the LIKE pattern itself, so callers supply their own
                ' wildcards, such as "%CIMENTO%". Only quotes are doubled.
                If Not String.IsNullOrEmpty(filtroDescIns) Then
                    .AppendLine(String.Format("    AND InsumosGeral.Descr_ins LIKE '{0}'", Replace(filtroDescIns, "'", "''")))
                End If
                ' An empty filter adds nothing. Any tipofiltro other than servico or categoria
                ' also adds nothing.
                If Not String.IsNullOrEmpty(filtro) Then
                    If tipofiltro = enmFiltroAssistPedido.servico Then
                        ' MontarListaFiltro throws ArgumentException on a malformed list, so no
                        ' query runs with it.
                        .AppendLine(String.Format(" AND GrupoInsumo.Comp_cio IN ({0})", MontarListaFiltro(filtro)))
                    End If
                    If tipofiltro = enmFiltroAssistPedido.categoria Then
                    ' Category filter: keeps compositions that appear, in the same budget, on
                    ' spreadsheet lines whose category is in the list. Heading lines, which have
                    ' Serv_pla '-1', are excluded.
                    .AppendLine("    AND GrupoInsumo.Comp_cio IN (")
                    .AppendLine("                                    Select PlanOrc.Serv_pla FROM Planilha PlanOrc")
                    .AppendLine("                                         WHERE PlanOrc.Empresa_pla = CurvaABC.EmpresaOrc_abc")
                    .AppendLine("                                               And PlanOrc.Obra_pla = CurvaABC.ObraOrc_abc")
                    .AppendLine("                                               And PlanOrc.NumOrca_pla = CurvaABC.CodOrc_abc")
                    .AppendLine("                                               And PlanOrc.Serv_pla <> '-1'")
                    .AppendLine(String.Format("                                              And PlanOrc.CodCateg_Pla IN ({0})", MontarListaFiltro(filtro)))
                    .AppendLine("                                    Group By PlanOrc.Serv_pla)")

                    End If
                End If
            
                .AppendLine(" ) As ItensControleFisicoOrcamento ")
                ' Keeps items with no linked curve input, and items whose linked input was matched
                ' in CInsOrca by alias c.
                .AppendLine(" where ((CodigoInsumo_iabc is null) or (CodigoInsumo_iabc is not null and empresa_cio is not null )) ")
                ' Grouping on every output column acts as DISTINCT, collapsing copies multiplied
                ' by the joins and applies. Rows that differ only in Tipo_ins stay separate.
                .AppendLine(" GROUP BY percconsumido_iabc, empresaorc_abc, obraorc_abc, codorc_abc, cod_ins, descr_ins, codun_unins, desccatins, cap_ins, est_ins,coddeprec_ins, anexos_ins, patrimonio_ins, categmovfin_ins, categ_ins, quantidadevinculada_iabc,quantidade_iabc, codigoinsumo_iabc, descvinc, codun_iabc, categvinc, ")
                .AppendLine(" quantidadeempedido_icfo, quantidadecomprasrealizadas_icfo, desccatvinc, quantidadeemcontrato_icfo, tipocontrole_icfo, quantvalor_iabc, saldo, totaldistinsumomes, Tipo_ins , UtilizaEmAcordo, Empresa_cio, UtilizaEmLFF  ")

            End With

            ' The SQL text is executed by loadDefaultView, and the loaded object is returned.
            DadosInsumo.loadDefaultView(sql.ToString)

            Return DadosInsumo

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds a comma-separated list of quoted strings (optionally N-prefixed) or plain numbers.
    ''' "N'A''B' , 12" becomes "N'A''B', 12". Empty input returns "", and a trailing comma is
    ''' accepted ("1," gives "1"). Whitespace alone, an empty item or junk raises ArgumentException.
    ''' </summary>
    Private Shared Function MontarListaFiltro(ByVal filtro As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        Dim i As Integer = 0
        While i < filtro.Length
            While i < filtro.Length AndAlso Char.IsWhiteSpace(filtro(i))
                i += 1
            End While
            Dim prefixo As String = ""
            ' N counts as a prefix only when a quote follows at once. Otherwise it falls to the
            ' number branch and fails to parse.
            If i + 1 < filtro.Length AndAlso (filtro(i) = "N"c OrElse filtro(i) = "n"c) AndAlso filtro(i + 1) = "'"c Then
                prefixo = "N"
                i += 1
            End If
            If i < filtro.Length AndAlso filtro(i) = "'"c Then
                Dim valor As New StringBuilder
                Dim fechado As Boolean = False
                i += 1
                While i < filtro.Length
                    If filtro(i) = "'"c Then
                        ' Two quotes in a row inside a literal stand for one quote character in
                        ' the value.
                        If i + 1 < filtro.Length AndAlso filtro(i + 1) = "'"c Then
                            valor.Append("'"c)
                            i += 2
                            Continue While
                        End If
                        fechado = True
                        i += 1
                        Exit While
                    End If
                    valor.Append(filtro(i))
                    i += 1
                End While
                ' A literal with no closing quote is rejected.
                If Not fechado Then Throw New ArgumentException("Filtro inválido.", "filtro")
                ' Quotes in the collected value are doubled again, so the emitted literal holds
                ' exactly the value that was read.
                itens.Add(prefixo & "'" & Replace(valor.ToString, "'", "''") & "'")
            Else
                Dim inicio As Integer = i
                While i < filtro.Length AndAlso filtro(i) <> ","c AndAlso Not Char.IsWhiteSpace(filtro(i))
                    i += 1
                End While
                Dim token As String = filtro.Substring(inicio, i - inicio)
                Dim numero As Decimal
                ' Only a sign and a decimal point are allowed, read in the invariant culture:
                ' "-3.5" passes, while "1e5" and "0x1" fail. The token is kept as typed, so
                ' "+3.50" stays "+3.50".
                If Not Decimal.TryParse(token, System.Globalization.NumberStyles.AllowLeadingSign Or System.Globalization.NumberStyles.AllowDecimalPoint, System.Globalization.CultureInfo.InvariantCulture, numero) Then
                    Throw New ArgumentException("Filtro inválido.", "filtro")
                End If
                itens.Add(token)
            End If
            While i < filtro.Length AndAlso Char.IsWhiteSpace(filtro(i))
                i += 1
            End While
            ' After each item, only a comma or the end may follow, so "1 2" throws.
            If i < filtro.Length Then
                If filtro(i) <> ","c Then Throw New ArgumentException("Filtro inválido.", "filtro")
                i += 1
            End If
        End While
        Return String.Join(", ", itens)
    End Function

#End Region

#Region "#FORMULARIOS#"

    'FORM CONFIGURAR ITENS CONTROLE FISICO / UTILIZADO EM TELAS E SISCOF WEBSERVICE E SISCOF
    Public Function MontarConsultarValorDistribuidoItensABCCronograma(ByVal empresa As Int16, ByVal obra As String, ByVal orcamento As Integer, ByVal insumoABC As String, ByVal tipoControle As Byte, ByVal tipoConsulta As Byte, ByVal tipoRetorno As Byte) As String

        ' The three builders grow together: each optional column goes into SELECT, GROUP BY and
        ' ORDER BY. Each piece ends with a comma so that Empresa_plm, Obra_plm can close the two
        ' lists.
        Dim sql As New StringBuilder ' para consulta
        Dim grouper As New StringBuilder ' para grouping
        Dim orderer As New StringBuilder ' para order by

        Try

            'GET DADOS
            sql.Append("SELECT ")

            ' A dimension is added only when tipoConsulta matches and tipoRetorno names it or is
            ' 3. For example, tipoConsulta 1 with tipoRetorno 0 adds no dimension and gives one
            ' total per company and site.
            If tipoConsulta = 0 And (tipoRetorno = 0 Or tipoRetorno = 3) Then
                sql.AppendLine(" Serv_pla, descr_pla, unid_pla,")
                grouper.Append(" Serv_pla, descr_pla, unid_pla,  ")
                orderer.Append(" Serv_pla, descr_pla, unid_pla, ")
            End If

            If tipoConsulta = 1 And (tipoRetorno = 1 Or tipoRetorno = 3) Then
                ' The ISNULLs apply only to the output, so rows with no category form one group
                ' shown as ' ' and 'SEM CATEGORIA'.
                sql.AppendLine(" ISNULL(CodCateg_Pla,' ') AS CodCateg_Pla, ISNULL(Desc_cger,'SEM CATEGORIA') AS Desc_cger, ")
                grouper.AppendLine(" CodCateg_Pla, Desc_cger, ")
                orderer.AppendLine(" CodCateg_Pla, Desc_cger, ")
            End If

            If tipoConsulta = 2 And (tipoRetorno = 4 Or tipoRetorno = 3) Then
                sql.AppendLine(" PlanP.item_pla, PlanP.descr_pla, ")
                grouper.AppendLine(" PlanP.item_pla, PlanP.descr_pla, ")
                orderer.AppendLine("PlanP.item_pla, PlanP.descr_pla,")
            End If

            ' Period columns come from the schedule and from Orcamento, the latter joined below.
            If tipoRetorno = 2 Or tipoRetorno = 3 Then
                sql.Append(" Periodo_plm, PeriodoCronograma_orc, ")
                grouper.AppendLine(" Periodo_plm,PeriodoCronograma_orc, ")
                orderer.AppendLine(" Periodo_plm,PeriodoCronograma_orc, ")
            End If

            ' Uses the same quantity-versus-value rule as the per-month sum in the control item
            ' query.
            If tipoControle = 0 Then
                sql.AppendLine("  SUM(ISNULL(Qtde_plm, 0) * ISNULL(Coef_cio, 0))  AS TotalDistInsumoMes ")
            Else
                sql.AppendLine("  SUM(ISNULL(Qtde_plm, 0) * ISNULL(Coef_cio, 0) * ISNULL(Preco_cio, 0))  AS TotalDistInsumoMes ")
            End If

            sql.AppendLine(" FROM PlanilhaCronograma        
                        INNER JOIN Planilha P
                                ON Empresa_pla = Empresa_plm
                               AND Obra_pla = Obra_plm
                               AND Item_pla = Item_plm
                               AND Serv_pla = Serv_plm     
                               AND NumOrca_pla = NumOrca_plm")

            ' CROSS APPLY picks the heading line (Serv_pla '-1') whose item code is a prefix of
            ' this item and sorts highest. For item 01.02.003 with headings 01 and 01.02, it picks
            ' 01.02. Rows with no heading drop out.
            If tipoConsulta = 2 And (tipoRetorno = 4 Or tipoRetorno = 3) Then
                sql.AppendLine(" CROSS APPLY (SELECT TOP 1 * FROM Planilha PlanAux 
                                             WHERE  PlanAux.Empresa_pla = P.Empresa_pla
                                                AND  PlanAux.Obra_pla = P.Obra_pla
                                                AND  PlanAux.NumOrca_pla = P.NumOrca_pla 
                                                AND  PlanAux.Serv_pla = '-1'
                                                AND P.Item_pla like  PlanAux.Item_pla + '%'
							                      ORDER BY  PlanAux.Item_pla DESC) PlanP")
            End If

            ' CInsOrca is joined LEFT, but the WHERE on Ins_cio keeps only schedule rows whose
            ' service uses the given input. obra and insumoABC have their quotes doubled.
            sql.AppendLine(String.Format("LEFT JOIN CategoriasDeComposicao cdc
                                ON P.CodCateg_Pla = cdc.Codigo_cger  
                         LEFT JOIN CInsOrca 
                                ON CInsOrca.Empresa_cio = PlanilhaCronograma.Empresa_plm 
                               AND CInsOrca.Obra_cio = PlanilhaCronograma.Obra_plm  
                               AND CInsOrca.NumOrca_cio =  PlanilhaCronograma.NumOrca_plm
                              AND CInsOrca.Comp_cio = PlanilhaCronograma.Serv_plm
                        INNER JOIN Orcamento Orca
                              ON Orca.Empresa_orc = PlanilhaCronograma.Empresa_plm 
				                  AND Orca.Obra_orc = PlanilhaCronograma.Obra_plm 
				                  AND Orca.Cod_orc = PlanilhaCronograma.NumOrca_plm  
                             WHERE Empresa_plm = {0} 
                               AND Obra_plm = '{1}' 
                               AND NumOrca_plm = {2}
	                           AND CInsOrca.Ins_cio = '{3}'", empresa, Replace(obra, "'", "''"), orcamento, Replace(insumoABC, "'", "''")))

            ' Grouping ends with company and site, so each dimension value gives one total per
            ' company and site.
            sql.AppendLine("GROUP BY " & grouper.ToString & " Empresa_plm, Obra_plm ")
            sql.AppendLine("ORDER BY " & orderer.ToString & " Empresa_plm, Obra_plm ")

            ' Only the SQL text is returned; the caller executes it.
            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    'UTILIZADO EM TELAS E SISCOF WEBSERVICE E SISCOF
    Public Function ObterListaInsumo(ByVal empresa As Int32, ByVal codObra As String, ByVal listaInsumos As Object) As String

        Try

            ' Assigning Nothing to an Int32 gives 0.
            Dim empresaAux As Int32 = Nothing
            Dim obraAux As String = ""
            Dim insumoAux As String = ""
            Dim insumos As String = ""

            ' listaInsumos is accessed late-bound as a two-dimensional array: column 0 holds the
            ' company, column 1 the site and column 2 the input code. Nothing gives "".
            If Not IsNothing(listaInsumos) Then
                For i As Integer = 0 To CInt(listaInsumos.Count(1)) - 1

                    empresaAux = listaInsumos(i, 0)
                    obraAux = listaInsumos(i, 1)

                    ' The company must match exactly; the site is compared ignoring case. With
                    ' empresa 1 and site "Ob1", rows (1,"OB1","A"), (1,"ob1","B'C") and
                    ' (2,"OB1","D") give "'A', 'B''C'".
                    If (empresa = empresaAux And codObra.ToUpper() = obraAux.ToUpper()) Then

                        insumoAux = listaInsumos(i, 2)

                        If insumos.Trim = "" Then
                            insumos = "'" + Replace(insumoAux, "'", "''") + "'"
                        Else
                            insumos = insumos + ", '" + Replace(insumoAux, "'", "''") + "'"
                        End If

                    End If

                Next
            End If

            Return insumos


        Catch ex As Exception
            Throw
        End Try

    End Function

    'UTILIZADO EM TELAS E SISCOF WEBSERVICE E SISCOF
    Public Function ConsultarItensOrcadosSinterioListaControlePorObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As CurvaABC

        Try

            ' The CurvaABC instance serves both to build the query and to hold the loaded rows.
            Dim curvaABC As New CurvaABC

            With curvaABC

                'SELECT
                .Query.AddResultExpression("CAST(CurvaABC.EmpresaOrc_abc AS VARCHAR) + ' - ' + Empresas.Desc_emp", "Empresa")
                .Query.AddResultExpression("CAST(CurvaABC.ObraOrc_abc AS VARCHAR) + ' - ' +  Obras.descr_obr", "Obra")
                .Query.AddResultExpression("CAST(CurvaABC.CodOrc_abc AS VARCHAR) + ' - ' + Orcamento.Desc_orc", "Orcamento")
                .Query.AddResultExpression("0", "Tipo")
                ' The curve item number is exposed as Ordem, and Tipo is fixed at 0 on every row.
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.Num_iabc, "Ordem")
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.CodigoInsumo_iabc, "Insumo")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.CodUn_iabc)
                .Query.AddResultColumn("Categ_ins")
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.QuantValor_iabc)
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.QuantidadeVinculada_iabc)
                ' The three sums below add up all control items linked to one curve item, since
                ' the grouping below is per curve item. PercentualCompra is linked over budgeted
                ' times 100, so 30 of 120 gives 25, and a zero budget gives 0.
                .Query.AddResultColumn(_ItensCurvaABC.ColumnNames.TipoControle_iabc)
                'ALIAS ITENSCONTROLEFISICOORCAMENTO.QUANTIDADEEMPEDIDO_ICFO
                .Query.AddResultExpression("SUM(QuantidadeEmPedido_icfo)", "QtdeEmPedidos")
                'ALIAS ITENSCONTROLEFISICOORCAMENTO.QUANTIDADECOMPRASREALIZADAS_ICFO
                .Query.AddResultExpression("SUM(QuantidadeComprasRealizadas_icfo)", "QtdeComprada")
                'ALIAS ITENSCONTROLEFISICOORCAMENTO.QUANTIDADEEMCONTRATO_ICFO
                .Query.AddResultExpression("SUM(quantidadeEmContrato_icfo)", "QtdeEmContratos")
                'SALDO
                .Query.AddResultExpression("(QuantValor_iabc - QuantidadeVinculada_iabc)", "Saldo")
                'PERCENTUAL COMPRA
                .Query.AddResultExpression("(COALESCE(QuantidadeVinculada_iabc / NULLIF(QuantValor_iabc,0),0) * 100)", "PercentualCompra")

                'JOIN EMPRESAS
                .Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Each join maps a CurvaABC column to the joined table's column, so Empresas,
                ' Obras and Orcamento match on company, site and budget code.
                .Joins("Empresas").EmpresaOrc_abc.JoinColumn = "Codigo_emp"

                'JOIN OBRAS
                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").EmpresaOrc_abc.JoinColumn = "Empresa_obr"
                .Joins("Obras").ObraOrc_abc.JoinColumn = "Cod_obr"

                'JOIN ORCAMENTO
                .Joins.Add("Orcamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Orcamento").EmpresaOrc_abc.JoinColumn = "Empresa_orc"
                .Joins("Orcamento").ObraOrc_abc.JoinColumn = "Obra_orc"
                .Joins("Orcamento").CodOrc_abc.JoinColumn = "Cod_orc"

                'JOIN ITENSCURVAABC
                .Joins.Add("ItensCurvaABC", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCurvaABC").Num_abc.JoinColumn = "NumAbc_iabc"

                'JOIN INSUMOSGERAL
                .Joins.Add("InsumosGeral", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' InsumosGeral and the control items join through ItensCurvaABC columns, not
                ' through CurvaABC. Curve items with no control item are dropped by the inner
                ' join.
                .Joins("InsumosGeral").AddJoinCondition(curvaABC.Joins("ItensCurvaABC"), _ItensCurvaABC.Parameters.CodigoInsumo_iabc, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_ins"

                'JOIN ITENSCONTROLEFISICOORCAMENTO
                .Joins.Add("ItensControleFisicoOrcamento", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensControleFisicoOrcamento").AddJoinCondition(curvaABC.Joins("ItensCurvaABC"), _ItensCurvaABC.Parameters.Num_iabc, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumIabc_icfo"

                'WHERE
                .Where.EmpresaOrc_abc.UseParameter = False
                ' With UseParameter off, values are written into the SQL as text. That is why the
                ' site is quoted and its quotes doubled by hand.
                .Where.EmpresaOrc_abc.Value = codigoEmpresa
                .Where.ObraOrc_abc.UseParameter = False
                .Where.ObraOrc_abc.Value = "'" & Replace(codigoObra, "'", "''") & "'"
                .Where.AtInat_abc.UseParameter = False
                ' Only active curves are read.
                .Where.AtInat_abc.Value = 1
                .Query.AddGroupBy(_CurvaABC.ColumnNames.EmpresaOrc_abc)
                .Query.AddGroupBy(_Empresas.ColumnNames.Desc_emp)
                .Query.AddGroupBy(_CurvaABC.ColumnNames.ObraOrc_abc)
                .Query.AddGroupBy(_Obras.ColumnNames.Descr_obr)
                .Query.AddGroupBy(_CurvaABC.ColumnNames.CodOrc_abc)
                .Query.AddGroupBy(_Orcamento.ColumnNames.Desc_orc)
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.Num_iabc)
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.CodigoInsumo_iabc)
                .Query.AddGroupBy("Descr_ins")
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.CodUn_iabc)
                .Query.AddGroupBy("Categ_ins")
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.QuantValor_iabc)
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.TipoControle_iabc)
                .Query.AddGroupBy(_ItensCurvaABC.ColumnNames.QuantidadeVinculada_iabc)
                ' Rows come back ordered by input code.
                .Query.AddOrderBy(_ItensCurvaABC.ColumnNames.CodigoInsumo_iabc, DAL.WhereParameter.Dir.ASC)


                'Executa a consulta.
                .Query.Load("AND")

            End With

            ' The loaded rows are read from the returned CurvaABC.
            Return curvaABC

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
