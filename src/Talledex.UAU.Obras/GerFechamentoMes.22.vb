' Builds SQL for planned input costs and for verba inputs (G1G2_ins 2) that still hold a pending
' balance, then turns those balances into closing records. MontarListaInsumosVerbaComSaldo runs
' ConsultarInsumosVerbaComSaldo, keeps the recordset in _rsInsumosSaldoVerba and adds one
' InsumosVerbaSaldoPL per row to ListaInsumosVerbaComSaldo.
' MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo then rewinds that same recordset. Through
' MontarListaSiPendenteDistribuindoPorPeriodo it collects per-month shares in
' ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux, so it must run after the list is built.
' MontarListaInsumoVerbaDistribuirFechamento maps one month's balances to InsumoFechadoInfo
' records aimed at the following month, and the shared state between these steps lives in class
' fields.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Only builds and returns the SQL text; nothing is run here. mesesFechamento is placed
    ''' verbatim inside IN (...), so the caller must pass an already formatted, comma-separated list
    ''' of SQL month literals. An empty string gives IN (), which SQL Server rejects as a syntax
    ''' error. empresa is written as a number and obra as a quoted literal.
    ''' </summary>
    Public Function MontarConsultaCriarTabTempCustoInsumoPLFechaMes(ByVal empresa As Short, ByVal obra As String, ByVal mesesFechamento As String) As String
        Try
            Dim consulta As New StringBuilder
            ' A null obra becomes an empty literal, and each single quote is doubled so the value
            ' stays inside the quoted literal.
            Dim obraConsulta As String = If(obra, String.Empty).Replace("'", "''")
            ' Unit, description, G1G2 and type come from the obra's own Insumos row when one
            ' exists, otherwise from InsumosGeral. CustoTotalOriginal divides by ProdEq_plt only
            ' for types 1 and 2, treating 0 or null as 1. Example: Qdade_pls 10, Coef_cins 2,
            ' Preco_cins 5 and ProdEq_plt 4 give 10 * (2 * 5 / 4) = 25 for type 1. The same values
            ' give 10 * 2 * 5 = 100 for type 3.
            consulta.Append($"SELECT CompIns.Empresa_cins, 
                                CompIns.Obra_cins, 
                                CompIns.Item_cins, 
                                CompIns.Comp_cins, 
                                CompIns.Prod_cins, 
                                CompIns.Contrato_cins, 
                                PlanServ.Qdade_pls,
                                Ins_cins, 
                                Serv_plt, 
                                Id_plt, 
                                Descr_plt, 
                                Unid_plt, 
                                Qtde_plt, 
                                Mes_pls, 
                                ISNULL(Insumos.Unid_ins, InsumosGeral.Unid_ins) AS Unid_ins, 
                                ISNULL(Insumos.Descr_ins, InsumosGeral.Descr_ins) AS Descr_ins, 
                                Coef_cins, 
                                Preco_cins, 
                                ISNULL(Insumos.G1G2_ins, InsumosGeral.G1G2_ins) AS G1G2_ins, 
                                ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) AS Tipo_ins,
                            SUM(CASE 
                                            WHEN ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 1 
                                                OR ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins) = 2 THEN (Qdade_pls * (Coef_cins * Preco_cins / CASE ProdEq_plt 
                                                                                                                                                        WHEN 0 THEN 1 
                                                                                                                                                        ELSE ISNULL(ProdEq_plt, 1) 
                                                                                                                                                    END)) 
                                            ELSE (Qdade_pls * (Coef_cins * Preco_cins)) 
                                        END) AS CustoTotalOriginal
                        FROM   PlanServ 
                                INNER JOIN CompIns 
                                    ON  CompIns.Empresa_cins = PlanServ.Empresa_pls 
                                    AND CompIns.Obra_cins = PlanServ.Obra_pls 
                                    AND CompIns.Item_cins = PlanServ.Item_pls 
                                    AND CompIns.Mes_cins = PlanServ.Mes_pls 
                                    AND CompIns.Comp_cins = PlanServ.Serv_pls 
                                    AND CompIns.Prod_cins = PlanServ.Prod_pls 
                                    AND CompIns.Contrato_cins = PlanServ.Contrato_pls 
                                INNER JOIN PlanTotal 
                                    ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls 
                                    AND PlanTotal.Obra_plt = PlanServ.Obra_pls 
                                    AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls 
                                    AND PlanTotal.Prod_plt = PlanServ.Prod_pls 
                                    AND PlanTotal.Item_plt = PlanServ.Item_pls 
                                    AND PlanTotal.Serv_plt = PlanServ.Serv_pls 
                                LEFT JOIN Insumos 
                                    ON  Insumos.Empresa_ins = CompIns.Empresa_cins 
                                    AND Insumos.Obra_ins = CompIns.Obra_cins 
                                    AND Insumos.Cod_ins = CompIns.Ins_cins 
                                LEFT JOIN InsumosGeral 
                                    ON  Ins_cins = InsumosGeral.Cod_ins
                            WHERE Empresa_cins = {empresa}
                              AND Obra_cins = '{obraConsulta}'
                              AND Mes_cins IN ({mesesFechamento})
                        GROUP BY 
                                CompIns.Empresa_cins, 
                                CompIns.Obra_cins, 
                                CompIns.Item_cins, 
                                CompIns.Comp_cins, 
                                CompIns.Prod_cins, 
                                CompIns.Contrato_cins, 
                                Ins_cins, 
                                Qdade_pls,
                                Serv_plt, 
                                Id_plt, 
                                Descr_plt, 
                                Unid_plt, 
                                Qtde_plt, 
                                Mes_pls, 
                                qdade_pls, 
                                ISNULL(Insumos.Unid_ins, InsumosGeral.Unid_ins), 
                                ISNULL(Insumos.Descr_ins, InsumosGeral.Descr_ins), 
                                ISNULL(Insumos.Tipo_ins, InsumosGeral.Tipo_ins), 
                                Coef_cins, 
                                Preco_cins, 
                                ISNULL(Insumos.G1G2_ins, InsumosGeral.G1G2_ins) ")

            Return consulta.ToString()

        Catch ex As Exception
            ' Rethrows the caught exception unchanged, so callers see the original error and
            ' stack.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the query for one closing month and returns the rows as a recordset. Rows are read only
    ''' with G1G2_ins 2, Tipo_ins other than 1 and PgtoEnc_ins null or 0. Every join is inner, so a
    ''' row also needs matching SiPend, PlanServ, PlanTotal and InsumoMes rows.
    ''' </summary>
    Public Function ConsultarInsumosVerbaComSaldo(ByVal empresa As Short, ByVal obra As String, ByVal mesFechamento As Date) As UAUADODB.Recordset
        Try
            Dim consulta As New StringBuilder
            ' The entity's loadDefaultView takes the SQL text, and its DefaultView exposes the
            ' rows returned below.
            Dim compinsNegocio As New CompIns
            ' Single quotes are doubled and null becomes empty. @ObraPar is VARCHAR(5), so SQL
            ' Server cuts a longer value to 5 characters.
            Dim obraConsulta As String = If(obra, String.Empty).Replace("'", "''")
            ' The divisor is ProdEq_plt for types 1 and 2 unless it is 0, and 1 otherwise.
            ' Projetado is the planned value, and Aprovado is Projetado minus Qdade_si * Preco_si.
            ' Pendente is the value at SiPend's CoefPL_si and PrecoPL_si minus Aprovado rounded to
            ' 2 places. Example with divisor 1: Qdade_pls 10, Coef_cins 2 and Preco_cins 5 give
            ' Projetado 100. Qdade_si 3 and Preco_si 5 give Aprovado 85. CoefPL_si 2 and
            ' PrecoPL_si 5 then give Pendente 100 - 85 = 15. The month is written month-first.
            consulta.Append($"DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{obraConsulta}';
                        DECLARE @MesPar DATETIME;
                        SET @MesPar = '{mesFechamento.ToString("MM/dd/yyyy")}';
                        SELECT CompIns.Comp_cins,
                                CompIns.Ins_cins,
                                Descr_ins,
                                (Qdade_pls * sipend.CoefPL_si * sipend.PrecoPL_si / CASE WHEN ProdEq_plt = 0 THEN 1 ELSE CASE  WHEN Tipo_ins = 1 OR Tipo_ins = 2 THEN ProdEq_plt ELSE 1 END END)  - 

                                (
									 ROUND((
										Qdade_pls * Coef_cins * Preco_cins / CASE WHEN ProdEq_plt = 0 THEN 1 ELSE CASE  WHEN Tipo_ins = 1 OR Tipo_ins = 2 THEN ProdEq_plt ELSE 1 END END
									) - (Qdade_si * Preco_si), 2)
								) AS Pendente,
                                (
                                    Qdade_pls * Coef_cins * Preco_cins / CASE 
                                                                                WHEN ProdEq_plt = 0 THEN 1
                                                                                ELSE CASE 
                                                                                        WHEN Tipo_ins = 1
                                    OR Tipo_ins = 2 THEN ProdEq_plt ELSE 1 END END
                                ) -(Qdade_si * Preco_si)  AS Aprovado,
                                (
                                    Qdade_pls * Coef_cins * Preco_cins / CASE 
                                                                                WHEN ProdEq_plt = 0 THEN 1
                                                                                ELSE CASE 
                                                                                        WHEN Tipo_ins = 1
                                    OR Tipo_ins = 2 THEN ProdEq_plt ELSE 1 END END
                                )                         AS Projetado,
                                CompIns.Item_cins,
                                CompIns.Prod_cins,
                                CompIns.Contrato_cins,
                                Unid_ins,
                                Descr_plt,
                                Tpagto_insm
                        FROM   CompIns
                                INNER JOIN Insumos WITH(NOLOCK)
                                    ON  Insumos.Empresa_ins = CompIns.Empresa_cins
                                    AND Insumos.Obra_ins = CompIns.Obra_cins
                                    AND Insumos.Cod_ins = CompIns.Ins_cins
                                INNER JOIN SiPend
                                    ON  SiPend.Empresa_si = CompIns.Empresa_cins
                                    AND SiPend.Obra_si = CompIns.Obra_cins
                                    AND SiPend.Contrato_si = CompIns.Contrato_cins
                                    AND SiPend.Prod_si = CompIns.Prod_cins
                                    AND SiPend.Item_si = CompIns.Item_cins
                                    AND SiPend.Comp_si = CompIns.Comp_cins
                                    AND SiPend.PlMes_si = CompIns.Mes_cins
                                    AND SiPend.Ins_si = CompIns.Ins_cins
                                INNER JOIN PlanServ WITH(NOLOCK)
                                    ON  PlanServ.Empresa_pls = CompIns.Empresa_cins
                                    AND PlanServ.Obra_pls = CompIns.Obra_cins
                                    AND PlanServ.Contrato_pls = CompIns.Contrato_cins
                                    AND PlanServ.Prod_pls = CompIns.Prod_cins
                                    AND PlanServ.Item_pls = CompIns.Item_cins
                                    AND PlanServ.Serv_pls = CompIns.Comp_cins
                                    AND PlanServ.Mes_pls = CompIns.Mes_cins
                                INNER JOIN PlanTotal
                                    ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                                    AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                                    AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                                    AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                                    AND PlanTotal.Item_plt = PlanServ.Item_pls
                                    AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                                INNER JOIN InsumoMes AS im
                                     ON im.CodIns_insm = CompIns.Ins_cins 
                                    AND im.Empresa_insm = CompIns.Empresa_cins 
                                    AND im.Obra_insm = CompIns.Obra_cins 
                                    AND im.Mes_insm = CompIns.Mes_cins    
                        WHERE  Empresa_cins = @EmpresaPar
                                AND Obra_cins = @ObraPar
                                AND Mes_cins = @MesPar
                                AND G1G2_ins = 2
                                AND Tipo_ins <> 1
                                AND COALESCE(PgtoEnc_ins, 0) = 0")

            compinsNegocio.loadDefaultView(consulta.ToString)

            ' MontarListaInsumosVerbaComSaldo reads this recordset forward, and
            ' MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo later rewinds it.
            Return compinsNegocio.DefaultView

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Qdade_si * Preco_si per SiPend key of company, obra, contract, product, item,
    ''' composition and input. The sum covers every planned month, because there is no month filter
    ''' and PlMes_si is not grouped. Only Tpagto_insm 1 rows count, under the same G1G2_ins,
    ''' Tipo_ins and PgtoEnc_ins filters as ConsultarInsumosVerbaComSaldo. The total comes back
    ''' under the alias Preco_si, so that column holds a sum, not a unit price.
    ''' </summary>
    Public Function ConsultarInsumosMedicaoComSaldo(ByVal empresa As Short, ByVal obra As String) As SiPend
        Try
            Dim consulta As New StringBuilder
            Dim siPendNegocio As New SiPend
            Dim obraConsulta As String = If(obra, String.Empty).Replace("'", "''")
            consulta.Append($"DECLARE @EmpresaPar SMALLINT;
                        SET @EmpresaPar = {empresa};
                        DECLARE @ObraPar VARCHAR(5);
                        SET @ObraPar = '{obraConsulta}';
                        SELECT ISNULL(SUM(SiPend.Qdade_si * SiPend.Preco_si),0) AS Preco_si,
                                SiPend.Empresa_si,
                                SiPend.Obra_si,
                                SiPend.Contrato_si,
                                SiPend.Prod_si,
                                SiPend.Item_si,
                                SiPend.Comp_si,
                                SiPend.Ins_si
                        FROM   CompIns
                                INNER JOIN Insumos WITH(NOLOCK)
                                    ON  Insumos.Empresa_ins = CompIns.Empresa_cins
                                    AND Insumos.Obra_ins = CompIns.Obra_cins
                                    AND Insumos.Cod_ins = CompIns.Ins_cins
                                INNER JOIN SiPend
                                    ON  SiPend.Empresa_si = CompIns.Empresa_cins
                                    AND SiPend.Obra_si = CompIns.Obra_cins
                                    AND SiPend.Contrato_si = CompIns.Contrato_cins
                                    AND SiPend.Prod_si = CompIns.Prod_cins
                                    AND SiPend.Item_si = CompIns.Item_cins
                                    AND SiPend.Comp_si = CompIns.Comp_cins
                                    AND SiPend.PlMes_si = CompIns.Mes_cins
                                    AND SiPend.Ins_si = CompIns.Ins_cins
                                INNER JOIN PlanServ WITH(NOLOCK)
                                    ON  PlanServ.Empresa_pls = CompIns.Empresa_cins
                                    AND PlanServ.Obra_pls = CompIns.Obra_cins
                                    AND PlanServ.Contrato_pls = CompIns.Contrato_cins
                                    AND PlanServ.Prod_pls = CompIns.Prod_cins
                                    AND PlanServ.Item_pls = CompIns.Item_cins
                                    AND PlanServ.Serv_pls = CompIns.Comp_cins
                                    AND PlanServ.Mes_pls = CompIns.Mes_cins
                                INNER JOIN PlanTotal
                                    ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
                                    AND PlanTotal.Obra_plt = PlanServ.Obra_pls
                                    AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
                                    AND PlanTotal.Prod_plt = PlanServ.Prod_pls
                                    AND PlanTotal.Item_plt = PlanServ.Item_pls
                                    AND PlanTotal.Serv_plt = PlanServ.Serv_pls
                                INNER JOIN InsumoMes AS im
                                     ON im.CodIns_insm = CompIns.Ins_cins 
                                    AND im.Empresa_insm = CompIns.Empresa_cins 
                                    AND im.Obra_insm = CompIns.Obra_cins 
                                    AND im.Mes_insm = CompIns.Mes_cins    
                        WHERE  Empresa_cins = @EmpresaPar
                                AND Obra_cins = @ObraPar
                                AND G1G2_ins = 2
                                and Tpagto_insm = 1
                                AND Tipo_ins <> 1
                                AND COALESCE(PgtoEnc_ins, 0) = 0
                        GROUP BY SiPend.Empresa_si,
                                SiPend.Obra_si,
                                SiPend.Contrato_si,
                                SiPend.Prod_si,
                                SiPend.Item_si,
                                SiPend.Comp_si,
                                SiPend.Ins_si  ")

            siPendNegocio.loadDefaultView(consulta.ToString)

            ' Returns the SiPend entity itself, not its DefaultView, so callers read the rows
            ' through the entity.
            Return siPendNegocio

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the verba balances of one closing month and appends one InsumosVerbaSaldoPL per row to
    ''' the ListaInsumosVerbaComSaldo field. That field is not cleared here, so entries from an
    ''' earlier call stay unless the caller reset it. Every new entry gets MesFechamento set to the
    ''' mesFechamento argument.
    ''' </summary>
    Private Function MontarListaInsumosVerbaComSaldo(ByVal dadosObra As DadosObraFecharMes, ByVal mesFechamento As Date) As List(Of InsumosVerbaSaldoPL)
        Try
            ' Clears the per-period list, which
            ' MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo fills again from the recordset
            ' kept below.
            ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux = New List(Of InsumosVerbaSaldoPL)
            ' The recordset is kept in a field because
            ' MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo reads the same rows again.
            ' CShort throws when Empresa does not fit a Short.
            _rsInsumosSaldoVerba = ConsultarInsumosVerbaComSaldo(CShort(dadosObra.Empresa), dadosObra.Obra, mesFechamento)

            ' Reading to EOF leaves the cursor past the last row, which is why the distribution
            ' step calls MoveFirst before reading again.
            While Not _rsInsumosSaldoVerba.EOF
                ' CType on a database null throws, so every column read here must hold a value.
                ' MontarListaInsumoVerbaDistribuirFechamento and
                ' ValidacoesDescartarSaldoInsVincContrato check TipoPgto 1 rows against contracts.
                ListaInsumosVerbaComSaldo.Add(New InsumosVerbaSaldoPL With {
                            .Empresa = dadosObra.Empresa,
                            .Obra = dadosObra.Obra,
                            .InsumoPl = CType(_rsInsumosSaldoVerba.Fields("Ins_cins").Value, String),
                            .DescInsumoPl = CType(_rsInsumosSaldoVerba.Fields("Descr_ins").Value, String),
                            .Servico = CType(_rsInsumosSaldoVerba.Fields("Comp_cins").Value, String),
                            .DescServico = CType(_rsInsumosSaldoVerba.Fields("Descr_plt").Value, String),
                            .Produto = CType(_rsInsumosSaldoVerba.Fields("Prod_cins").Value, Integer),
                            .Contrato = CType(_rsInsumosSaldoVerba.Fields("Contrato_cins").Value, Integer),
                            .ItemPl = CType(_rsInsumosSaldoVerba.Fields("Item_cins").Value, String),
                            .Unidade = CType(_rsInsumosSaldoVerba.Fields("Unid_ins").Value, String),
                            .ValorPendente = CType(_rsInsumosSaldoVerba.Fields("Pendente").Value, Double),
                            .ValorAprovado = CType(_rsInsumosSaldoVerba.Fields("Aprovado").Value, Double),
                            .ValorProjetado = CType(_rsInsumosSaldoVerba.Fields("Projetado").Value, Double),
                            .MesFechamento = mesFechamento,
                            .TipoPgto = CType(_rsInsumosSaldoVerba.Fields("Tpagto_insm").Value, Byte) '1 = Medição
                                                        })
                _rsInsumosSaldoVerba.MoveNext()
            End While

            ' Returns the field itself, and CarregarListasInsumosVerbaComSaldo assigns it back to
            ' the same field.
            Return ListaInsumosVerbaComSaldo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the per-month shares of each balance row read by MontarListaInsumosVerbaComSaldo,
    ''' which must run first to set _rsInsumosSaldoVerba. Only actions 2 and 3 produce entries. For
    ''' each row and each range in listaMesesDistribTransfSaldoSI, it adds one entry per month
    ''' returned, with that month's share in PorcDistribuicaoSaldo. Any other action leaves
    ''' ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux empty.
    ''' </summary>
    Private Sub MontarListaInsumosVerbaComSaldoDistribuindoPorPeriodo(ByVal dadosObra As DadosObraFecharMes)
        Try
            ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux = New List(Of InsumosVerbaSaldoPL)

            ' Rewinds only when rows exist. With none, EOF is already true and the loop below does
            ' nothing.
            If _rsInsumosSaldoVerba.RecordCount <> 0 Then
                _rsInsumosSaldoVerba.MoveFirst()
            End If

            While Not _rsInsumosSaldoVerba.EOF
                Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va
                    Case 2, 3 'Se estiver selecionado sem transferir e transferir proporcionalmente não tem porque colocar valor programado em mês diferente
                        For Each mesFechar As MesFechamento In dadosObra.listaMesesDistribTransfSaldoSI
                            ' A fresh list is needed for each range because
                            ' MontarListaSiPendenteDistribuindoPorPeriodo appends to this same
                            ' field and returns it. Without the reset, months from earlier ranges
                            ' and rows would be added again.
                            ListaInsumosVerbaComSaldoDistribuindoPorPeriodo = New List(Of SiPendDistribuidoTransfPeriodoMes)
                            ' The period goes in as text of two formatted dates joined by AND,
                            ' from the range's Mes to its MesSubsequente. The row's Pendente is
                            ' the amount to split.
                            ListaInsumosVerbaComSaldoDistribuindoPorPeriodo = MontarListaSiPendenteDistribuindoPorPeriodo _
                                (CShort(dadosObra.Empresa),
                                dadosObra.Obra,
                                _rsInsumosSaldoVerba.Fields("Prod_cins").Value,
                                _rsInsumosSaldoVerba.Fields("Contrato_cins").Value,
                                _rsInsumosSaldoVerba.Fields("Item_cins").Value,
                                _rsInsumosSaldoVerba.Fields("Comp_cins").Value,
                                _rsInsumosSaldoVerba.Fields("Ins_cins").Value,
                                Comp.MetodosGerais.FormatarDataBD(CDate(mesFechar.Mes), False) & " AND " & Comp.MetodosGerais.FormatarDataBD(mesFechar.MesSubsequente, False),
                                _rsInsumosSaldoVerba.Fields("Pendente").Value, dadosObra)

                            ' Each returned month becomes a copy of the balance row, with
                            ' MesFechamento set to the target month rather than the closing month.
                            ' PorcDistribuicaoSaldo holds that month's share. The values stay
                            ' whole, because
                            ' MontarListaInsumoVerbaDistribuirLinearOuProporcionalFechamento
                            ' applies the shares later.
                            For Each siDistr As SiPendDistribuidoTransfPeriodoMes In ListaInsumosVerbaComSaldoDistribuindoPorPeriodo
                                ListaInsumosVerbaComSaldoDistribuindoPorPeriodoAux.Add(New InsumosVerbaSaldoPL With {
                                            .Empresa = dadosObra.Empresa,
                                            .Obra = dadosObra.Obra,
                                            .InsumoPl = CType(_rsInsumosSaldoVerba.Fields("Ins_cins").Value, String),
                                            .DescInsumoPl = CType(_rsInsumosSaldoVerba.Fields("Descr_ins").Value, String),
                                            .Servico = CType(_rsInsumosSaldoVerba.Fields("Comp_cins").Value, String),
                                            .DescServico = CType(_rsInsumosSaldoVerba.Fields("Descr_plt").Value, String),
                                            .Produto = CType(_rsInsumosSaldoVerba.Fields("Prod_cins").Value, Integer),
                                            .Contrato = CType(_rsInsumosSaldoVerba.Fields("Contrato_cins").Value, Integer),
                                            .ItemPl = CType(_rsInsumosSaldoVerba.Fields("Item_cins").Value, String),
                                            .Unidade = CType(_rsInsumosSaldoVerba.Fields("Unid_ins").Value, String),
                                            .ValorPendente = CType(_rsInsumosSaldoVerba.Fields("Pendente").Value, Double),
                                            .ValorAprovado = CType(_rsInsumosSaldoVerba.Fields("Aprovado").Value, Double),
                                            .ValorProjetado = CType(_rsInsumosSaldoVerba.Fields("Projetado").Value, Double),
                                            .MesFechamento = siDistr.MesSiTransf,
                                            .TipoPgto = CType(_rsInsumosSaldoVerba.Fields("Tpagto_insm").Value, Byte), '1 = Medição
                                            .PorcDistribuicaoSaldo = siDistr.PercDistribuicao
                                                        })
                            Next
                        Next

                End Select


                ' Advances outside the Select, so each row is passed over whatever the action.
                _rsInsumosSaldoVerba.MoveNext()
            End While


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Asks GerSi for the share of valorADistribuir per month inside stringPeriodo, using the
    ''' linear query for action 2 and the proportional query for action 3. Its only caller here runs
    ''' for those two actions alone. Results are appended to the
    ''' ListaInsumosVerbaComSaldoDistribuindoPorPeriodo field, so the caller resets that field
    ''' before each call.
    ''' </summary>
    Private Function MontarListaSiPendenteDistribuindoPorPeriodo(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal stringPeriodo As String, ByVal valorADistribuir As Double, ByVal dadosObra As DadosObraFecharMes) As List(Of SiPendDistribuidoTransfPeriodoMes)
        Dim _rsPercentualDistribuicaoSiPeriodo As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim gerSiNegocio As New GerSi

        Try

            Select Case dadosObra.infoVoltaAutomatico.AcaoSaldoSI_va '2 - Distribuir linearmente ou 3 - Dist. Proporcionalmente entre meses medidos e em aberto
                Case 2 'Distribuir linearmente
                    _rsPercentualDistribuicaoSiPeriodo = gerSiNegocio.RetornarPercentualSIProporcaoDistribuicaoLinearPorPeriodo(empresa, obra, produto, contrato, item, servico, insumo, stringPeriodo, valorADistribuir)

                Case 3 'Dist. Proporcionalmente
                    _rsPercentualDistribuicaoSiPeriodo = gerSiNegocio.RetornarPercentualSIProporcaoDistribuicaoProporcionalPorPeriodo(empresa, obra, produto, contrato, item, servico, insumo, stringPeriodo, valorADistribuir)
            End Select

            While Not _rsPercentualDistribuicaoSiPeriodo.EOF

                ' mes_cins is parsed, cut to MM/yyyy text and parsed back, so only month and year
                ' carry into MesSiTransf. PercDistribuicao is later multiplied directly by the
                ' pending value.
                ListaInsumosVerbaComSaldoDistribuindoPorPeriodo.Add(New SiPendDistribuidoTransfPeriodoMes With
                            {
                                .MesSiTransf = CDate(DateTime.Parse(CStr(_rsPercentualDistribuicaoSiPeriodo.Fields("mes_cins").Value)).ToString("MM/yyyy")),
                                .PercDistribuicao = CDbl(_rsPercentualDistribuicaoSiPeriodo.Fields("PercDistribuicao").Value)
                            })

                _rsPercentualDistribuicaoSiPeriodo.MoveNext()
            End While

            Return ListaInsumosVerbaComSaldoDistribuindoPorPeriodo

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps each balance of the closing month to one InsumoFechadoInfo that moves the whole
    ''' ValorPendente to mesSubsequente, keeping the origin month in MesVo_if. With the discard
    ''' action, it keeps only TipoPgto 1 balances that BuscarVerbaEmContrato reports above 0. Every
    ''' other action keeps them all. Example: a pending 15 closed in one month becomes one record of
    ''' 15 planned in the next.
    ''' </summary>
    Private Function MontarListaInsumoVerbaDistribuirFechamento(ByVal ListaInsumosVerba As List(Of InsumosVerbaSaldoPL), ByVal mesFechamento As Date, ByVal mesSubsequente As Date, ByVal enumSaldo As EnumeradoresFech.EnumSiSaldo) As List(Of InsumoFechadoInfo)
        ' This first instance is replaced on each pass. The list holds references, so reusing one
        ' object would leave every entry with the last item's values, and a new object per item
        ' keeps each entry distinct.
        Dim regAlteracaoInsumo As New InsumoFechadoInfo
        Dim listaRegInsumoFechado As New List(Of InsumoFechadoInfo)
        Dim gerContratosCOMP As New Comp.GerContratos
        Try

            ' MontarListaInsumosVerbaComSaldo stamps each entry with the month it was loaded for,
            ' so entries loaded for other months are skipped here.
            For Each itemLista As InsumosVerbaSaldoPL In ListaInsumosVerba.Where(Function(i) i.MesFechamento = mesFechamento).ToList
                regAlteracaoInsumo = New InsumoFechadoInfo
                regAlteracaoInsumo.Empresa_if = CShort(itemLista.Empresa)
                regAlteracaoInsumo.Obra_if = itemLista.Obra
                regAlteracaoInsumo.Prod_if = itemLista.Produto
                regAlteracaoInsumo.Contrato_if = itemLista.Contrato
                regAlteracaoInsumo.Item_if = itemLista.ItemPl
                regAlteracaoInsumo.Comp_if = itemLista.Servico
                regAlteracaoInsumo.Ins_if = itemLista.InsumoPl
                regAlteracaoInsumo.MesPl_if = mesSubsequente
                regAlteracaoInsumo.MesVo_if = itemLista.MesFechamento
                regAlteracaoInsumo.Valor_if = itemLista.ValorPendente

                If enumSaldo = EnumeradoresFech.EnumSiSaldo.excluir Then

                    ' AndAlso runs the contract lookup only for TipoPgto 1, so other balances are
                    ' dropped without a query.
                    If itemLista.TipoPgto = 1 AndAlso gerContratosCOMP.BuscarVerbaEmContrato(CShort(itemLista.Empresa), itemLista.Obra, itemLista.Servico, itemLista.InsumoPl, itemLista.ItemPl, itemLista.Contrato, itemLista.Produto, 0) > 0 Then  'Pegar somente medição
                        listaRegInsumoFechado.Add(regAlteracaoInsumo)
                    End If

                Else
                    ' Actions other than discard keep the record without any contract check.
                    listaRegInsumoFechado.Add(regAlteracaoInsumo)
                End If

            Next

            ' The list is empty when no balance matches the month or, on discard, when none is
            ' linked to a contract.
            Return listaRegInsumoFechado

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
