' Builds the SQL text that finds each unit's revenue participation percentage, and loads or
' changes bank file storage locations through the repository entities.
' MontaConsultaPercentualUnidade only assembles and returns a query string; the caller runs it and
' reads Empresa, Obra, Produto, Personalizacao, the two date columns and PorcImovel. The Consultar
' methods each set result columns, joins and where parameters on a fresh entity and then call
' Query.Load, so the entity they return already holds the loaded rows. The insert and delete
' methods each take the thread's TransactionMgr and wrap a single entity call in begin, commit and
' rollback.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerVenda

    ''' <summary>
    ''' The percentage comes from the first non-null source in this order: fiscal obra without
    ''' owner-based revenue (fixed 100), owner percentages of the unit, entrepreneur percentages of
    ''' the obra, and finally 100. When ProjetoMapa is above zero, every branch is narrowed to
    ''' EmpresaProjetoMapa and strObraProcesssamento.
    ''' </summary>
    Public Function MontaConsultaPercentualUnidade(ByVal dataVisao As DateTime, _
                                                       Optional ByVal ProjetoMapa As Integer = 0, Optional ByVal EmpresaProjetoMapa As Integer = 0, Optional ByVal strObraProcesssamento As String = "") As String

        ' The query is assembled in the same order the SQL needs: the SELECT, then the optional
        ' map filter on units, then the owner, entrepreneur and fiscal obra joins that feed the
        ' COALESCE.
        Dim sql As New StringBuilder

        sql.AppendLine("/* Procura o percentual de participação da obraFiscal que pode ser 100% no caso da configuração não estar marcado,  ")
        sql.AppendLine("* se estiver não retornará registro, então o percentual da unidade será procurado e posteriormente o da obra.  ")
        sql.AppendLine("* se não houver nenhum significa que a opção foi marcada mas não a representante na unidade nem na obra nesse caso o percentual será 100%    */ ")

        sql.AppendLine("SELECT  Empresa_unid AS Empresa, Obra_unid AS Obra, Prod_unid AS Produto, NumPer_unid AS Personalizacao, DataReconhecimentoReceitaMapa_unid, DataEntregaChaves_unid, ")
        ' Example: a unit whose fiscal obra has CalculaReceitaPorcProprietario_ofisc = 1, with no
        ' owner rows and entrepreneurs summing to 70, gets 70; with no entrepreneurs either it
        ' gets 100.
        sql.AppendLine("        COALESCE(ObraFiscal.PercentualTotal, PercentualProprietarios.PorcImovel_unp, ObraEmpreendedor.PorcObra_obe, 100) AS PorcImovel ")
        sql.AppendLine("FROM UnidadePer ")
        sql.AppendLine(" ")

        ' CROSS APPLY drops every unit that has no MapaObra row of type 0 or 2 for the given
        ' company, obra and map number, so it acts as a filter on UnidadePer.
        If ProjetoMapa > 0 Then
            sql.AppendLine("   CROSS APPLY ( SELECT * FROM MapaObra  ")
            sql.AppendLine("                 WHERE  Empresa_mpobr = " & EmpresaProjetoMapa)
            ' Single quotes in the obra code are doubled so that the value stays inside the SQL
            ' string literal.
            sql.AppendLine("                    AND Obra_mpobr = '" & Replace(strObraProcesssamento, "'", "''") & "'")
            sql.AppendLine("                    AND NumMpj_mpobr = " & ProjetoMapa)
            sql.AppendLine("                    AND Tipo_mpobr IN (0, 2)  ")
            sql.AppendLine("                    AND Empresa_mpobr = UnidadePer.Empresa_unid   ")
            sql.AppendLine("                    AND Obra_mpobr = UnidadePer.Obra_unid  ")
            sql.AppendLine("   ) AS MapaObra ")
        End If

        sql.AppendLine(" ")

        sql.AppendLine("/* Caputrando todos os proprietários que participam do cálculo da receita. Representam a empresa no mapa de lucro imobiliário*/ ")
        ' Owner percentages are built in two passes: the inner query sums current owner rows for
        ' each effective date, and the outer query picks either the history sum or these current
        ' sums for each unit.
        sql.AppendLine("LEFT JOIN ( ")
        sql.AppendLine("   SELECT ISNULL(Empresa_unph, Empresa_unp)  AS Empresa_unp, ")
        sql.AppendLine("          ISNULL(Prod_unph, Prod_unp)        AS Prod_unp, ")
        sql.AppendLine("          ISNULL(NumPer_unph, NumPer_unp)    AS NumPer_unp, ")
        sql.AppendLine("          SUM(ISNULL(PorcImovel_unph, PorcImovel_unp)) AS PorcImovel_unp ")
        sql.AppendLine("   FROM (   ")
        sql.AppendLine("         SELECT Empresa_unp, Prod_unp, NumPer_unp, DataVigencia_unp, SUM(PorcImovel_unp) AS PorcImovel_unp ")
        sql.AppendLine("         FROM ( ")
        sql.AppendLine("               SELECT Empresa_unp, Prod_unp, NumPer_unp, PorcImovel_unp, DataVigencia_unp ")
        sql.AppendLine("               FROM   UnidadeProprietario  ")
        ' Owner rows not marked as taking part in revenue are left out before summing, so only
        ' participating owners add to the unit percentage.
        sql.AppendLine("               WHERE  ParticipaCalcReceita_unp = 1 /*** Participa do cálculo das receitas ***/")
        sql.AppendLine("         ) AS UnidadeProprietario ")
        sql.AppendLine("         GROUP BY Empresa_unp, Prod_unp, NumPer_unp,  DataVigencia_unp ")
        sql.AppendLine("   ) AS UnidadeProprietario ")
        sql.AppendLine(" ")
        ' In map mode, owners are kept only for units that appear in sale items or received items
        ' whose obra has a matching MapaObra row. UNION removes duplicate item keys before the
        ' join.
        If ProjetoMapa > 0 Then
            sql.AppendLine("  /*** Itens da Venda ***/ ")
            sql.AppendLine("   INNER JOIN (  ")
            sql.AppendLine("      SELECT Empresa_itv, Obra_Itv, Produto_Itv, CodPerson_Itv ")
            sql.AppendLine("      FROM ItensVenda  ")
            sql.AppendLine("      UNION  ")
            sql.AppendLine("      SELECT Empresa_itr, Obra_Itr, Produto_Itr, CodPerson_Itr  ")
            sql.AppendLine("      FROM ItensRecebidas  ")
            sql.AppendLine("   ) AS Itens  ")
            sql.AppendLine("      ON Itens.Empresa_itv = UnidadeProprietario.Empresa_unp ")
            sql.AppendLine("      AND Itens.Produto_itv = UnidadeProprietario.Prod_unp ")
            sql.AppendLine("      AND Itens.CodPerson_itv = UnidadeProprietario.NumPer_unp ")
            sql.AppendLine("   CROSS APPLY ( SELECT * FROM MapaObra  ")
            sql.AppendLine("                 WHERE  Empresa_mpobr = " & EmpresaProjetoMapa)
            sql.AppendLine("                    AND Obra_mpobr = '" & Replace(strObraProcesssamento, "'", "''") & "'")
            sql.AppendLine("                    AND NumMpj_mpobr = " & ProjetoMapa)
            sql.AppendLine("                    AND Tipo_mpobr IN (0, 2)  ")
            sql.AppendLine("                    AND Empresa_mpobr = Empresa_itv   ")
            sql.AppendLine("                    AND Obra_mpobr = Obra_Itv   ")
            sql.AppendLine("   ) AS MapaObra ")
        End If
        ' History is looked up for each unit as of the day before dataVisao. Its sum, when found,
        ' replaces the current owner sum in the outer SELECT.
        sql.AppendLine("   LEFT JOIN ( ")
        sql.AppendLine("         SELECT Empresa_unph, Prod_unph, NumPer_unph, SUM(PorcImovel_unph) AS PorcImovel_unph ")
        sql.AppendLine("         FROM ( ")
        sql.AppendLine("                SELECT PercentualProprietarios.Empresa AS Empresa_unph, PercentualProprietarios.Produto AS Prod_unph, PercentualProprietarios.Personalizacao AS NumPer_unph, PercentualProprietarios.ParticipaCalcReceita_unph, PercentualProprietarios.PorcImovel_unph ")
        sql.AppendLine("                FROM   ( ")
        ' The LEFT JOIN with Empresa_unp IS NULL keeps only units that have no current owner row
        ' effective on or before the cutoff day. For those units it takes the latest history date
        ' up to the cutoff.
        sql.AppendLine("                             SELECT Empresa_unph, Prod_unph, NumPer_unph, MAX(DataVigencia_unph) AS DataVigencia_unph ")
        sql.AppendLine("                             FROM   UnidadeProprietarioHist ")
        sql.AppendLine("                             LEFT JOIN   UnidadeProprietario  ")
        sql.AppendLine("                                ON Empresa_unph = Empresa_unp ")
        sql.AppendLine("                                AND Prod_unph = Prod_unp ")
        sql.AppendLine("                                AND NumPer_unph = NumPer_unp ")
        ' The cutoff is dataVisao minus one day, written month/day/year; for a dataVisao on the
        ' first of a month it becomes the last day of the previous month.
        sql.AppendLine("                                AND DataVigencia_unp <= '" + DateAdd(DateInterval.Day, -1, dataVisao).ToString("MM/dd/yyyy") + "'")
        sql.AppendLine("                             WHERE  DataVigencia_unph <= '" + DateAdd(DateInterval.Day, -1, dataVisao).ToString("MM/dd/yyyy") + "'")
        sql.AppendLine("                                AND Empresa_unp IS NULL ")
        sql.AppendLine("                             GROUP BY Empresa_unph, Prod_unph, NumPer_unph ")
        sql.AppendLine("                ) AS UltimaDataHistorico ")
        sql.AppendLine("                INNER JOIN ( ")
        sql.AppendLine("                           SELECT Empresa_unph AS Empresa, ")
        sql.AppendLine("                                  Prod_unph AS Produto, ")
        sql.AppendLine("                                  NumPer_unph AS Personalizacao, ")
        sql.AppendLine("                                  DataVigencia_unph AS DataVigencia, ")
        ' Several history records can share one effective date; the highest NumHist_unph marks the
        ' last one recorded for that date.
        sql.AppendLine("                                  MAX(NumHist_unph) AS NumeroHistorico ")
        sql.AppendLine("                           FROM   UnidadeProprietarioHist ")
        sql.AppendLine("                           GROUP BY Empresa_unph, Prod_unph, NumPer_unph, DataVigencia_unph ")
        sql.AppendLine("                           ) AS MaiorHistoricoPorData ")
        sql.AppendLine("                              ON  UltimaDataHistorico.Empresa_unph = MaiorHistoricoPorData.Empresa ")
        sql.AppendLine("                              AND UltimaDataHistorico.Prod_unph =    MaiorHistoricoPorData.Produto ")
        sql.AppendLine("                              AND UltimaDataHistorico.NumPer_unph =  MaiorHistoricoPorData.Personalizacao ")
        sql.AppendLine("                              AND UltimaDataHistorico.DataVigencia_unph = MaiorHistoricoPorData.DataVigencia ")
        sql.AppendLine("                 INNER JOIN ( ")
        sql.AppendLine("                      SELECT Empresa, Produto, Personalizacao, DataVigencia, NumeroHistorico, ParticipaCalcReceita_unph, PorcImovel_unph, CodPes_unph")
        sql.AppendLine("                      FROM (")
        sql.AppendLine("                           SELECT Empresa_unph AS Empresa, ")
        sql.AppendLine("                                  Prod_unph AS Produto, ")
        sql.AppendLine("                                  NumPer_unph AS Personalizacao, ")
        sql.AppendLine("                                  CodPes_unph, ")
        sql.AppendLine("                                  DataVigencia_unph AS DataVigencia, ")
        sql.AppendLine("                                  NumHist_unph AS NumeroHistorico, ")
        sql.AppendLine("                                  ParticipaCalcReceita_unph, ")
        ' A history owner that does not take part in revenue counts as 0 rather than being
        ' removed, so the unit still matches history and does not fall back to the current owners.
        sql.AppendLine("                                  CASE ParticipaCalcReceita_unph WHEN 0 THEN 0 ELSE PorcImovel_unph END AS PorcImovel_unph ")
        sql.AppendLine("                           FROM   UnidadeProprietarioHist ")
        sql.AppendLine("                      ) AS PercentualProprietarios")
        ' Grouping on every selected column, CodPes_unph included, collapses identical history
        ' rows of the same owner into one.
        sql.AppendLine("                      GROUP BY Empresa, Produto, Personalizacao, DataVigencia, NumeroHistorico, ParticipaCalcReceita_unph, PorcImovel_unph, CodPes_unph")
        sql.AppendLine("                ) AS PercentualProprietarios ")
        sql.AppendLine("                   ON  PercentualProprietarios.Empresa = MaiorHistoricoPorData.Empresa ")
        sql.AppendLine("                   AND PercentualProprietarios.Produto =    MaiorHistoricoPorData.Produto ")
        sql.AppendLine("                   AND PercentualProprietarios.Personalizacao =  MaiorHistoricoPorData.Personalizacao ")
        sql.AppendLine("                   AND PercentualProprietarios.DataVigencia = MaiorHistoricoPorData.DataVigencia   ")
        sql.AppendLine("                   AND PercentualProprietarios.NumeroHistorico = MaiorHistoricoPorData.NumeroHistorico   ")
        sql.AppendLine("         ) AS HistoricoProprietario ")
        ' Sums the chosen history percentages of all owners of a unit. Example: two owners at 60
        ' and 40, one with ParticipaCalcReceita_unph = 0, give 60.
        sql.AppendLine("         GROUP BY Empresa_unph, Prod_unph, NumPer_unph ")
        sql.AppendLine("      ) AS HistoricoProprietario ")
        sql.AppendLine("         ON  UnidadeProprietario.Empresa_unp = HistoricoProprietario.Empresa_unph ")
        sql.AppendLine("         AND UnidadeProprietario.Prod_unp = HistoricoProprietario.Prod_unph ")
        sql.AppendLine("         AND UnidadeProprietario.NumPer_unp = HistoricoProprietario.NumPer_unph ")
        sql.AppendLine("/* se não houver histórico será considerado o proprietário cadastrado não importando a data de vigência*/             ")
        ' A current row is kept when its effective date is on or after the cutoff, or when the
        ' unit matched no history at all. Current rows that were already effective before the
        ' cutoff are dropped in favour of history.
        sql.AppendLine("   WHERE DataVigencia_unp >= '" + DateAdd(DateInterval.Day, -1, dataVisao).ToString("MM/dd/yyyy") + "'  OR Empresa_unph IS NULL  ")
        ' ISNULL gives history values precedence over current ones, and the SUM adds up every
        ' current-date row left for the unit.
        sql.AppendLine("   GROUP BY ISNULL(Empresa_unph, Empresa_unp), ISNULL(Prod_unph, Prod_unp), ISNULL(NumPer_unph, NumPer_unp) ")
        sql.AppendLine(") AS PercentualProprietarios ")
        sql.AppendLine("/* Capturando todas as unidades estejam elas com proprietários cadastrados ou não */ ")
        ' Because this is a LEFT JOIN, units without owner data still come through, with a null
        ' PorcImovel_unp, and then use the obra or default percentage.
        sql.AppendLine("   ON UnidadePer.Empresa_unid = PercentualProprietarios.Empresa_unp  ")
        sql.AppendLine("   AND UnidadePer.Prod_unid =  PercentualProprietarios.Prod_unp ")
        sql.AppendLine("   AND UnidadePer.NumPer_unid = PercentualProprietarios.NumPer_unp ")
        sql.AppendLine("/* Capturando todos os empreendedores de uma obra que participam do cálculo da receita. Empreendedores que representam a empresa no mapa */ ")
        sql.AppendLine("LEFT JOIN ( ")
        sql.AppendLine("  SELECT Empresa_obe AS Empresa, Obra_obe AS Obra, ")
        ' Entrepreneurs outside revenue count as 0. Example: entrepreneurs at 40 (participating)
        ' and 30 (not) give PorcObra_obe = 40.
        sql.AppendLine("     SUM(CASE ParticipaCalcReceita_obe WHEN 0 ")
        sql.AppendLine("            THEN 0 ")
        sql.AppendLine("            ELSE PorcObra_obe ")
        sql.AppendLine("         END ")
        sql.AppendLine("     ) AS PorcObra_obe ")
        sql.AppendLine("  FROM ObraEmpreendedor ")
        ' In map mode, only the processed obra is aggregated; units of other obras get a null
        ' here.
        If ProjetoMapa > 0 Then
            sql.AppendLine("   WHERE Empresa_obe = " & EmpresaProjetoMapa)
            sql.AppendLine("   AND Obra_obe = '" & Replace(strObraProcesssamento, "'", "''") & "'")
        End If
        sql.AppendLine("  GROUP BY Empresa_obe, Obra_obe ")
        sql.AppendLine(") AS ObraEmpreendedor ")
        sql.AppendLine("   ON ObraEmpreendedor.Empresa = UnidadePer.Empresa_unid ")
        sql.AppendLine("   AND ObraEmpreendedor.Obra = UnidadePer.Obra_unid ")
        sql.AppendLine(" ")
        sql.AppendLine("/* Capturando todas as obras fiscais que não utilizam (CalculaReceitaPorcProprietario_ofisc = 0) a configuração de calcular a receita pelo percentual do proprietário, pois as que não usarem a configuração terão o percentual de participação igual a 100% */ ")
        sql.AppendLine("LEFT JOIN ( ")
        ' Only obras with the owner-based option turned off return a row, and that row carries the
        ' constant 100 that wins the COALESCE.
        sql.AppendLine("   SELECT Empresa_ofisc, Obra_ofisc, 100 AS PercentualTotal ")
        sql.AppendLine("   FROM ObraFiscal ")
        sql.AppendLine("   WHERE CalculaReceitaPorcProprietario_ofisc = 0 ")
        If ProjetoMapa > 0 Then
            sql.AppendLine("   AND Empresa_ofisc = " & EmpresaProjetoMapa)
            sql.AppendLine("   AND Obra_ofisc = '" & Replace(strObraProcesssamento, "'", "''") & "'")
        End If
        sql.AppendLine(") AS ObraFiscal ")
        sql.AppendLine("   ON ObraFiscal.Empresa_ofisc = UnidadePer.Empresa_unid ")
        sql.AppendLine("   AND ObraFiscal.Obra_ofisc = UnidadePer.Obra_unid ")
        sql.AppendLine()

        ' Only text is returned; running it and the date format it expects depend on the caller's
        ' connection.
        Return sql.ToString

    End Function

    ''' <summary>
    ''' Loads the links between charging parameters and the given file location. Each link carries
    ''' its charging parameter, and where they exist its bank wallet and standard charge
    ''' description.
    ''' </summary>
    Public Function ConsultarLocaisArqBancarioCobranca(ByVal codigoLocal As Short) As ParamCobrancaLocalArquivo
        Try
            Dim paramCobrLocal As New ParamCobrancaLocalArquivo

            paramCobrLocal.Query.AddResultColumn("Empresa_pcla")
            paramCobrLocal.Query.AddResultColumn("NumPadraoCobranca_pcla")
            paramCobrLocal.Query.AddResultColumn("NumLocArqBancario_pcla")
            paramCobrLocal.Query.AddResultColumn("Descr_pcb")
            paramCobrLocal.Query.AddResultColumn("NumeroBanco_pcb")
            paramCobrLocal.Query.AddResultColumn("ContaBanco_pcb")
            paramCobrLocal.Query.AddResultColumn("TipoCobranca_cbc")
            paramCobrLocal.Query.AddResultColumn("Descr_cbc")
            paramCobrLocal.Query.AddResultColumn("Carteira_cbc")
            paramCobrLocal.Query.AddResultColumn("DescrPadrao_cbp")

            ' The INNER JOIN keeps only links whose company and charging pattern exist in
            ' ParametroCobranca.
            paramCobrLocal.Joins.Add("ParametroCobranca", JoinParameter.enumJoinType.Inner)
            paramCobrLocal.Joins("ParametroCobranca").Empresa_pcla.JoinColumn = "Empresa_pcb"
            paramCobrLocal.Joins("ParametroCobranca").NumPadraoCobranca_pcla.JoinColumn = "Num_pcb"

            ' Wallet data is matched on bank, charge type and wallet of the parameter. A LEFT JOIN
            ' keeps the link even when no wallet matches, and the wallet columns then come back
            ' null.
            paramCobrLocal.Joins.Add("CobrancaCarteira", JoinParameter.enumJoinType.Left)
            paramCobrLocal.Joins("CobrancaCarteira").AddJoinCondition(paramCobrLocal.Joins("ParametroCobranca"), ParametroCobranca.Parameters.BancoCbc_pcb, DAL.WhereParameter.Operand.Equal_).JoinColumn = "Banco_cbc"
            paramCobrLocal.Joins("CobrancaCarteira").AddJoinCondition(paramCobrLocal.Joins("ParametroCobranca"), ParametroCobranca.Parameters.TipoCobrancaCbc_pcb, DAL.WhereParameter.Operand.Equal_).JoinColumn = "TipoCobranca_cbc"
            paramCobrLocal.Joins("CobrancaCarteira").AddJoinCondition(paramCobrLocal.Joins("ParametroCobranca"), ParametroCobranca.Parameters.CarteiraCbc_pcb, DAL.WhereParameter.Operand.Equal_).JoinColumn = "Carteira_cbc"

            paramCobrLocal.Joins.Add("CobrancaPadrao", JoinParameter.enumJoinType.Left)
            ' The standard charge description is matched through the wallet's bank and charge
            ' type. It is also a LEFT JOIN, so a missing pattern leaves DescrPadrao_cbp null but
            ' keeps the row.
            paramCobrLocal.Joins("CobrancaPadrao").AddJoinCondition(paramCobrLocal.Joins("CobrancaCarteira"), CobrancaCarteira.Parameters.Banco_cbc, DAL.WhereParameter.Operand.Equal_).JoinColumn = "Banco_cbp"
            paramCobrLocal.Joins("CobrancaPadrao").AddJoinCondition(paramCobrLocal.Joins("CobrancaCarteira"), CobrancaCarteira.Parameters.TipoCobranca_cbc, DAL.WhereParameter.Operand.Equal_).JoinColumn = "TipoCobranca_cbp"

            ' The Short code is sent as an Int parameter, so the filter is an equality on the
            ' location number only.
            paramCobrLocal.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumLocArqBancario_pcla", SqlDbType.Int, DAL.WhereParameter.Operand.Equal_, codigoLocal)

            ' Load runs the query with the where parameters joined by AND and fills this entity,
            ' which is then returned with its rows.
            paramCobrLocal.Query.Load("AND")

            Return paramCobrLocal
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads the checking accounts linked to a file location, joined to CCorrente on company, bank
    ''' number and account for agency, description and type.
    ''' </summary>
    Public Function ConsultarLocaisArqBancarioBancoConta(ByVal codigoLocal As Short) As CCorrenteLocalArquivo
        Try

            Dim ccorrenteLocal As New CCorrenteLocalArquivo

            ccorrenteLocal.Query.AddResultColumn("Empresa_cla")
            ccorrenteLocal.Query.AddResultColumn("Numero_cla")
            ccorrenteLocal.Query.AddResultColumn("Conta_cla")
            ccorrenteLocal.Query.AddResultColumn("NumLocArqBancario_cla")
            ccorrenteLocal.Query.AddResultColumn("Agencia_banco")
            ccorrenteLocal.Query.AddResultColumn("Descri_banco")
            ccorrenteLocal.Query.AddResultColumn("Tipo_banco")

            ' An INNER JOIN keeps only links whose account still exists in CCorrente.
            ccorrenteLocal.Joins.Add("CCorrente", JoinParameter.enumJoinType.Inner)
            ccorrenteLocal.Joins("CCorrente").Empresa_cla.JoinColumn = "Empresa_banco"
            ccorrenteLocal.Joins("CCorrente").Numero_cla.JoinColumn = "Numero_banco"
            ccorrenteLocal.Joins("CCorrente").Conta_cla.JoinColumn = "Conta_banco"

            ccorrenteLocal.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumLocArqBancario_cla", SqlDbType.Int, DAL.WhereParameter.Operand.Equal_, codigoLocal)

            ccorrenteLocal.Query.Load("AND")

            Return ccorrenteLocal

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The filtro value chooses the link table used to narrow the locations: 1 for charging
    ''' parameters, 2 for checking accounts. Any other value adds no join and returns all locations,
    ''' filtered at most by file type.
    ''' </summary>
    Public Function ConsultarLocaisArquivosBancarios(Optional ByVal filtro As Byte = 0, Optional ByVal empresa As Short = 0, Optional ByVal padraoCobranca As Short = 0, Optional ByVal banco As Short = 0, Optional ByVal conta As String = "", Optional ByVal codigoLocal As Short = 0, Optional ByVal blnFiltraPorLocal As Boolean = False, Optional ByVal tipoArq As String = "", Optional ByVal blnFiltraPorTipo As Boolean = False) As LocalArquivoBancario
        Try
            Dim cLocalArquivo As New LocalArquivoBancario

            cLocalArquivo.Query.AddResultColumn("NumLocArqBancario_clab")
            cLocalArquivo.Query.AddResultColumn("Descr_clab")
            cLocalArquivo.Query.AddResultColumn("TipoArq_clab")
            cLocalArquivo.Query.AddResultColumn("NomeArquivo_clab")
            cLocalArquivo.Query.AddResultColumn("CaminhoRemessa_clab")
            cLocalArquivo.Query.AddResultColumn("CaminhoRetorno_clab")
            cLocalArquivo.Query.AddResultColumn("UsrCad_clab")
            cLocalArquivo.Query.AddResultColumn("DataCad_clab")
            cLocalArquivo.Query.AddResultColumn("UtilizarPadraoBanco_clab")

            ' With blnFiltraPorLocal the link is matched by location code alone. Without it, the
            ' company and charging pattern are always compared, even at their default 0.
            If filtro = 1 Then 'PARAMETRO DE COBRANÇA
                cLocalArquivo.Joins.Add("ParamCobrancaLocalArquivo", JoinParameter.enumJoinType.Inner)

                ' Joins each location to its charging parameter links, so a location linked to
                ' several patterns can appear once per link.
                cLocalArquivo.Joins("ParamCobrancaLocalArquivo").NumLocArqBancario_clab.JoinColumn = "NumLocArqBancario_pcla"

                If blnFiltraPorLocal = True Then

                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumLocArqBancario_pcla", SqlDbType.Int, DAL.WhereParameter.Operand.Equal_, codigoLocal)

                Else

                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "Empresa_pcla", SqlDbType.SmallInt, DAL.WhereParameter.Operand.Equal_, empresa)
                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumPadraoCobranca_pcla", SqlDbType.Int, DAL.WhereParameter.Operand.Equal_, padraoCobranca)

                End If

            End If

            ' Works like filtro 1 but through the checking account links. Without the local flag,
            ' company, bank and account must all match, and an empty conta is compared as given.
            If filtro = 2 Then 'CONTA CORRENTE BANCO DO LOCAL SELECIONADO
                cLocalArquivo.Joins.Add("CCorrenteLocalArquivo", JoinParameter.enumJoinType.Inner)

                cLocalArquivo.Joins("CCorrenteLocalArquivo").NumLocArqBancario_clab.JoinColumn = "NumLocArqBancario_cla"

                If blnFiltraPorLocal = True Then

                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "NumLocArqBancario_cla", SqlDbType.Int, DAL.WhereParameter.Operand.Equal_, codigoLocal)

                Else

                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "Empresa_cla", SqlDbType.SmallInt, DAL.WhereParameter.Operand.Equal_, empresa)
                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "Numero_cla", SqlDbType.SmallInt, DAL.WhereParameter.Operand.Equal_, banco)
                    cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "Conta_cla", SqlDbType.VarChar, DAL.WhereParameter.Operand.Equal_, conta)
                End If

            End If

            ' The file type filter is added on top of either branch, using the DAL's Contains
            ' operand with tipoArq.
            If blnFiltraPorTipo = True Then
                cLocalArquivo.Query.AddWhereParemeter(WhereParameter.Conj.And_, "TipoArq_clab", SqlDbType.Int, DAL.WhereParameter.Operand.Contains, tipoArq)
            End If

            ' Every where parameter added above is combined with AND before the query runs.
            cLocalArquivo.Query.Load("AND")

            Return cLocalArquivo

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Insert and commit run inside the transaction taken from TransactionMgr.ThreadTransactionMgr.
    ''' Any exception rolls it back and is rethrown with Throw, which keeps its original stack
    ''' trace.
    ''' </summary>
    Public Sub InserirLocalArmazenamentoBancario(ByVal Info As LocalArquivoBancarioInfo)
        Dim cLocalArquivo As New LocalArquivoBancario

        Dim TransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            TransactionMgr.BeginTransaction()

            cLocalArquivo.Insert(Info)

            TransactionMgr.CommitTransaction()

        Catch ex As System.Exception
            TransactionMgr.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the location given by Info inside the thread transaction. A failure rolls back and
    ''' the exception reaches the caller unchanged.
    ''' </summary>
    Public Sub DeletarLocalArmazenamentoBancario(ByVal Info As LocalArquivoBancarioInfo)
        Dim cLocalArquivo As New LocalArquivoBancario

        Dim TransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            TransactionMgr.BeginTransaction()

            cLocalArquivo.Delete(Info)

            TransactionMgr.CommitTransaction()

        Catch ex As System.Exception
            TransactionMgr.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes one charging-pattern-to-location link with the same begin, commit and rollback
    ''' pattern, leaving the location itself in place.
    ''' </summary>
    Public Sub DeletarVinculoPadraoCobranca(ByVal Info As ParamCobrancaLocalArquivoInfo)
        Dim cVinculo As New ParamCobrancaLocalArquivo

        Dim TransactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            TransactionMgr.BeginTransaction()

            cVinculo.Delete(Info)

            TransactionMgr.CommitTransaction()

        Catch ex As System.Exception
            TransactionMgr.RollbackTransaction()
            Throw
        End Try
    End Sub

End Class
