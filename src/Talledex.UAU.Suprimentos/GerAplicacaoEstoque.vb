' Turns a stock requisition into material applications. It loads the stock lots available for each
' requested item and spreads the requested quantity over them. It then validates the request and,
' lot by lot, writes the requisition line and stock exit, reduces the storage locations and
' FEstoque, and recalculates SiSaida. GerarAplicacaoMaterial drives the flow: directly from each
' lot's QtdeAplic, or, when seApontaSI is set, from the SI links saved for the requisition, which
' MontaListarVinculosApontaSiPorProcesso splits per process. The fields _DadosEstoque,
' _DadosComProcesso and _UtilizaPeps are filled early in GerarAplicacaoMaterial and read by the
' private helpers, so CarregarConfigGeraisAplicacao and CarregarItensInsumosRequisicao must run
' first, in that order. Other members build SQL for SiSaida, SI balances and paged SI listings,
' and report rounding differences.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.DTOs
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Suprimentos.Eventos
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.DTOs
Imports Talledex.UAU.Suprimentos.MobileIntegration.AplicacaoMaterial.Utilitarios

''' <summary>
''' ComClass exposes the class and its public members to COM clients. An instance keeps state across
''' the calls of one application: the lots, the per-item process data, the PEPS flag and the last
''' numbers generated. The shown code never clears these fields, so a second GerarAplicacaoMaterial
''' on the same instance adds lots to those of the first.
''' </summary>
<ComClass()>
Public Class GerAplicacaoEstoque

    ''' <summary>
    ''' Created with the instance and exposed read-only, so the reference cannot be replaced after
    ''' construction.
    ''' </summary>
    Public ReadOnly Property EventosAcoesValue As New SuprimentosEventos

    ''' <summary>
    ''' Stock rows per process for each requisition item that has available stock, keyed by the
    ''' item's NumeroItem, which is converted to String on Add and on lookup.
    ''' CarregarItensInsumosRequisicao fills it. ValidaLimiteDefinidoPorObra reads it and takes the
    ''' first row's NumProc_Est as the item's process. Items without stock get no entry, and a
    ''' repeated item number makes Dictionary.Add throw ArgumentException.
    ''' </summary>
    Private _DadosComProcesso As New Dictionary(Of String, List(Of InsumoEstoqueProcessoDTO))
    ''' <summary>
    ''' Flat list of stock lots, one entry per stock row found for each item, tagged with the item's
    ''' CodigoItem. CarregarItensInsumosRequisicao fills it, re-sorts it and sets each lot's
    ''' QtdeAplic. After that, the other methods only look lots up. Sorting replaces the list
    ''' object, so a reference taken before the sort points to the old, unsorted list.
    ''' </summary>
    Private _DadosEstoque As List(Of Obras.DadosEstoqueRequisicao) = New List(Of Obras.DadosEstoqueRequisicao)
    ''' <summary>
    ''' Number reserved from the REQUISICOES control counter in GerarAplicacaoMaterial once both
    ''' validations pass. On a fresh instance it stays 0 when validation fails. The class writes the
    ''' backing field _numRequisicaoTransf directly because the property is read-only.
    ''' </summary>
    Public ReadOnly Property numRequisicaoTransf As Integer
    ''' <summary>
    ''' AplicarMaterialRequisicao sets this only when quantity times unit price is positive. With
    ''' several lots it ends up holding the ESTSAIDA number of the last line actually created, and
    ''' it stays 0 if no line was created.
    ''' </summary>
    Public ReadOnly Property numSaidaTransf As Integer
    ''' <summary>
    ''' True only when the general configuration WUtilizarPEPSAplicacaoEstoque reads exactly "Sim".
    ''' It switches the in-memory lot order to entry date (instead of unit, location, saldo and
    ''' process) and also switches the ORDER BY of EstoqueAplicarSIProcessos, so it must be loaded
    ''' before either runs.
    ''' </summary>
    Private _UtilizaPeps As Boolean
    ''' <summary>
    ''' Consulta Saída e Interface de Saída(SiSaida) para um insumo mês a mês
    ''' </summary>
    ''' <param name="empresa">Código da empresa do processo e estoque</param>
    ''' <param name="obra">Código da Obra do processo e estoque</param>
    ''' <param name="mes">Mês</param>
    ''' <param name="processo">Número do processo</param>
    ''' <param name="insumoProc">Código Insumo do processo e estoque</param>
    ''' <returns>Recordset com os dados consultados</returns>
    ''' <remarks><list type="bullet">
    ''' <item><description>Tabelas: <list type="bullet">
    ''' <item><description>Saida - Consulta</description></item>
    ''' <item><description>Estoque - Consulta</description></item>
    ''' <item><description>ItemProcSI - Consulta</description></item>
    ''' </list></description></item>
    ''' </list></remarks>
    Public Function ConsultarAplicacaoPorSI(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, ByVal processo As Integer, _
                                            ByVal insumoProc As String) As UAUADODB.Recordset

        ' A bare Throw rethrows the caught exception with its original stack trace. This
        ' Try/Catch, repeated in most methods below, therefore adds no handling, and errors reach
        ' the caller unchanged.
        Try

            Dim rs As UAUADODB.Recordset
            Dim bus As DAL.SqlClientEntity = New DAL.SqlClientEntity
            Dim strSQL As String

            ' mes is parsed with CDate under the current culture and rewritten month-first as
            ' MM/dd/yyyy, so the caller must pass a string that the current culture can parse as a
            ' date.
            strSQL = String.Format("SELECT vwSaidaSI.* FROM vwSaidaSI" & vbCrLf & _
                                   "                   WHERE Empresa_saisi = {0}" & vbCrLf & _
                                   "                         AND Obra_saisi = '{1}'" & vbCrLf & _
                                   "                         AND NumProc_saisi = {2}" & vbCrLf & _
                                   "                         AND Ins_saisi = '{3}'" & vbCrLf & _
                                   "                         AND PlMes_saisi = '{4}'", _
                                   empresa, obra, processo, insumoProc, Format(CDate(mes), "MM/dd/yyyy"))

            rs = bus.LoadSqlRecordset(strSQL)

            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Calcula o SISaida conforme tabela de Saída - antes da Vbs o Cálculo era realizado pela SqlProcedure
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="mes">Mês a filtrar</param>
    ''' <remarks><list type="bullet">
    ''' <item><description>Tabelas: <list type="bullet">
    ''' <item><description>ComandosSQLNoQuery - Altera</description></item>
    ''' <item><description>Saida - Consulta</description></item>
    ''' <item><description>SISaida - Insere, exclui</description></item>
    ''' </list></description></item>
    ''' </list></remarks>
    Public Sub CalcularSiSaida(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String)

        Try

            Dim rsCalcSiSaida As UAUADODB.Recordset
            ' Commands are only queued on cc; nothing runs in the database before ExecutarComandos
            ' receives every queued command at the end.
            Dim cc As Obras.ComandosSQLNoQuery = New Obras.ComandosSQLNoQuery
            Dim busSaida As GerSaida = New GerSaida

            ' The deletion of the month's SiSaida rows for the company and work is queued first,
            ' so the inserts queued after it replace those rows instead of adding to them.
            cc.AdicionarComando(String.Format("DELETE FROM SiSaida WHERE Empresa_sisai = {0} " & _
                                  "AND Obra_sisai = '{1}' " & _
                                  "AND PlMes_sisai = '{2}'", empresa, obra, Format(CDate(mes), "MM/dd/yyyy")))

            ' The source rows come from GerSaida's own ConsultarAplicacaoPorSI, called with four
            ' arguments and -1 as the last. This is not the five-argument function of this class.
            rsCalcSiSaida = busSaida.ConsultarAplicacaoPorSI(empresa, obra, mes, -1)

            Do While Not rsCalcSiSaida.EOF

                ' Each source row becomes one INSERT. Quantities, amount and price pass through
                ' MetodosGerais.Dec. G1G2_saisi passes through CByte, which throws
                ' OverflowException outside 0 to 255 and InvalidCastException on a database Null.
                ' The mes string is converted implicitly to the Date parameter.
                cc.AdicionarComando(MontarInsertSiSaida(empresa, obra, rsCalcSiSaida("NumSai_saisi").Value, rsCalcSiSaida("NumProc_saisi").Value, _
                                        mes, rsCalcSiSaida("Ins_saisi").Value, rsCalcSiSaida("Item_saisi").Value, rsCalcSiSaida("Prod_saisi").Value, _
                                        rsCalcSiSaida("Contrato_saisi").Value, rsCalcSiSaida("Comp_saisi").Value, rsCalcSiSaida("InsumoPL_saisi").Value, _
                                        MetodosGerais.Dec(rsCalcSiSaida("QtdeSaida_saisi").Value), MetodosGerais.Dec(rsCalcSiSaida("QtdeSaida_saisiSemConv").Value), _
                                        MetodosGerais.Dec(rsCalcSiSaida("VerbaSaida_saisi").Value), MetodosGerais.Dec(rsCalcSiSaida("Preco_saisi").Value), CByte(rsCalcSiSaida("G1G2_saisi").Value)))
                ' Without MoveNext the loop would never reach EOF.
                rsCalcSiSaida.MoveNext()

            Loop

            ' Runs the queued delete and all the inserts, passing "SiSaida" to ExecutarComandos
            ' along with them.
            cc.ExecutarComandos("SiSaida")

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Calcula o SISaida conforme tabela de Saída - antes da Vbs o Cálculo era realizado pela SqlProcedure
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="mes">Mês a filtrar</param>
    ''' <param name="processo"></param>
    ''' <param name="insumoProc">Código insumo</param>
    ''' <remarks></remarks>
    Public Sub CalcularSiSaida(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String,
                               ByVal processo As Integer, ByVal insumoProc As String)

        Try
            ' Delegates the per-process, per-input recalculation to Obras.GerSi.CalculaSiSaida;
            ' this overload issues no delete or insert itself. AplicarMaterialRequisicao calls it,
            ' through a separate instance, after each direct (non-SI) application.
            Dim calcSiSaida As New Obras.GerSi
            calcSiSaida.CalculaSiSaida(empresa, obra, mes, processo, insumoProc)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Monta o Sql de inserção de SISaida
    ''' </summary>
    ''' <param name="Empresa_sisai">Empresa</param>
    ''' <param name="Obra_sisai">Obra</param>
    ''' <param name="NumSai_sisai">Num Saida</param>
    ''' <param name="NumProc_sisai">Num processo</param>
    ''' <param name="PLMes_sisai">Mês</param>
    ''' <param name="InsumoProc_sisai">Insumo processo</param>
    ''' <param name="Item_sisai">Item processo</param>
    ''' <param name="Prod_sisai">Produto</param>
    ''' <param name="Contrato_sisai">Contrato</param>
    ''' <param name="Comp_sisai">Serviço</param>
    ''' <param name="InsumoPL_sisai">Insumo PL</param>
    ''' <param name="QtdeSaida_sisai">Qtde SI saida</param>
    ''' <param name="QtdeSaida_sisaiSemConv">Qtde SI Saida sem convers</param>
    ''' <param name="VerbaSaida_sisai">Valor saida</param>
    ''' <param name="Preco_sisai">Preço SI</param>
    ''' <param name="G1G2">Tipo insumo</param>
    ''' <returns>Sql de Insert do SISaida</returns>
    ''' <remarks>Utilizado na classe UAU.Obras para realização do Insert</remarks>
    Private Function MontarInsertSiSaida(ByVal Empresa_sisai As Integer, ByVal Obra_sisai As String, ByVal NumSai_sisai As Integer, ByVal NumProc_sisai As Integer, _
                                        ByVal PLMes_sisai As Date, ByVal InsumoProc_sisai As String, ByVal Item_sisai As String, ByVal Prod_sisai As Integer, _
                                        ByVal Contrato_sisai As Integer, ByVal Comp_sisai As String, ByVal InsumoPL_sisai As String, ByVal QtdeSaida_sisai As Double, _
                                        ByVal QtdeSaida_sisaiSemConv As Double, ByVal VerbaSaida_sisai As Double, ByVal Preco_sisai As Double, ByVal G1G2 As Byte) As String

        Try

            Dim Preco_SISaisaiIns As Double
            Dim Qtde_SISaisaiIns As Double
            Dim Val_Dif_SISaisaiIns As Double
            Dim Qtde_SISaisaiInsSemConv As Double

            ' The unconverted quantity always goes to the QtdeSaida_sisai column, whatever G1G2
            ' is. Only Qtde_sisai, Preco_sisai, Total_sisai and ValDiferenca_sisai depend on the
            ' input type.
            Qtde_SISaisaiInsSemConv = MetodosGerais.Dec(QtdeSaida_sisaiSemConv)

            ' G1G2 = 1 stores quantity and unit price as given, with no rounding difference. Any
            ' other value stores the whole amount as quantity 1, at a price rounded to two
            ' decimals away from zero, and keeps what the rounding removed in ValDiferenca.
            ' Example: verba 12.3456 gives Qtde 1, Preco 12.35, Total 12.35 and ValDiferenca
            ' -0.0044.
            If G1G2 = 1 Then
                Qtde_SISaisaiIns = MetodosGerais.Dec(QtdeSaida_sisai)
                Preco_SISaisaiIns = MetodosGerais.Dec(Preco_sisai)
                Val_Dif_SISaisaiIns = 0
            Else
                Qtde_SISaisaiIns = 1
                Preco_SISaisaiIns = Math.Round(MetodosGerais.Dec(VerbaSaida_sisai), 2, MidpointRounding.AwayFromZero)
                Val_Dif_SISaisaiIns = MetodosGerais.Dec(VerbaSaida_sisai) - MetodosGerais.Dec(Preco_SISaisaiIns)
            End If

            ' Numbers go through Str, which always writes a period as the decimal separator and a
            ' leading space for non-negative values. The SQL literals therefore do not depend on
            ' the machine's culture, and the month is written MM/dd/yyyy. Total is Qtde times
            ' Preco computed here, for example 1 times 12.35.
            Return String.Format("INSERT INTO SiSaida([Empresa_sisai],[Obra_sisai],[NumSai_sisai],[NumProc_sisai],[InsumoProc_sisai],[Item_sisai],[Prod_sisai],[Contrato_sisai],[Comp_sisai]" & vbCrLf & _
                                   "                                       ,[InsumoPL_sisai],[PLMes_sisai],[QtdeSaida_sisai],[Qtde_sisai],[Preco_sisai],[Total_sisai],[ValDiferenca_sisai]) " & vbCrLf & _
                                   "                   VALUES({0},'{1}',{2},{3},'{4}','{5}'" & vbCrLf & _
                                   "                        ,{6},{7},'{8}','{9}','{10}'" & vbCrLf & _
                                   "                        ,{11},{12},{13},{14},{15})", Empresa_sisai, Obra_sisai, NumSai_sisai, NumProc_sisai, _
                                        InsumoProc_sisai, Item_sisai, Prod_sisai, Contrato_sisai, Comp_sisai, InsumoPL_sisai, Format(PLMes_sisai, "MM/dd/yyyy"), Str(Qtde_SISaisaiInsSemConv), _
                                        Str(Qtde_SISaisaiIns), Str(Preco_SISaisaiIns), Str(Qtde_SISaisaiIns * Preco_SISaisaiIns), Str(Val_Dif_SISaisaiIns))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Calcula a diferença formatada entre a Saída com SISaída, para o processo/insumo
    ''' </summary>
    ''' <param name="empresa">Empresa para filtro</param>
    ''' <param name="obra">Obra para filtro</param>
    ''' <param name="processo">Processo para filtro</param>
    ''' <param name="insumo">Insumo para filtro</param>
    ''' <returns>Diferença formatada em Double</returns>
    ''' <remarks><list type="bullet">
    ''' <item><description>Tabelas: <list type="bullet">
    ''' <item><description>ItensRequisicoes - Consulta</description></item>
    ''' <item><description>Saida - Consulta</description></item>
    ''' </list></description></item>
    ''' </list></remarks>
    Public Function RetornaDiferencaValorFormatadoSaida(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal insumo As String) As Double

        Try

            Dim rs As UAUADODB.Recordset
            Dim bus As DAL.SqlClientEntity = New DAL.SqlClientEntity
            Dim strSql As String

            ' For each requisition month (MesPl_ireq), the inner query subtracts the two-decimal
            ' cast of the exits' value from the full value, leaving what the cast removes. The
            ' outer query adds the months and casts to two decimals again. Example: months worth
            ' 100.004 and 50.003 give 0.004 and 0.003, which sum to 0.007 and return 0.01. Only
            ' requisition items with status_ireq = 0 count, and no matching rows yields 0 through
            ' ISNULL. Apostrophes in obra and insumo are doubled.
            strSql = String.Format("SELECT ISNULL(CAST(SUM(ValDifFormatacao) AS NUMERIC(18,2)),0) AS ValDifFormatacao" & vbCrLf & _
                                    "                         FROM (SELECT SUM(Qtde_sai * SAIDA.ValPrecoUnit_sai) - CAST(SUM(Qtde_sai * SAIDA.ValPrecoUnit_sai) AS NUMERIC(18,2))  AS ValDifFormatacao" & vbCrLf & _
                                    "                                 FROM Saida" & vbCrLf & _
                                    vbTab & "                       INNER JOIN ItensRequisicoes" & vbCrLf & _
                                    vbTab & "                               ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq" & vbCrLf & _
                                    vbTab & "                              AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq" & vbCrLf & _
                                    vbTab & "                              AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq" & vbCrLf & _
                                    vbTab & "                            WHERE Empresa_sai = {0}" & vbCrLf & _
                                    vbTab & "                              AND Obra_sai = '{1}'" & vbCrLf & _
                                    vbTab & "                              AND NumProc_sai = {2}" & vbCrLf & _
                                    vbTab & "                              AND status_ireq = 0" & vbCrLf & _
                                    vbTab & "                              AND Ins_sai = '{3}'" & vbCrLf & _
                                    vbTab & "                        GROUP BY ItensRequisicoes.MesPl_ireq) AS TAB", empresa, Replace(obra, "'", "''"), processo, Replace(insumo, "'", "''"))

            rs = bus.LoadSqlRecordset(strSql)

            ' The aggregate always yields exactly one row, so the field is read without checking
            ' EOF, and its numeric value is converted implicitly to Double.
            Return rs.Fields("ValDifFormatacao").Value

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds a RequisicaoEstoqueDTO from two recordsets, then hands it to GerarAplicacaoMaterial
    ''' and returns that result. rsItensAplicacao holds one row per requested item and
    ''' rsSiItensAplicacao one row per SI link. Both recordsets are rewound with MoveFirst and read
    ''' to EOF, so they are left at their end afterwards.
    ''' </summary>
    Public Function PreencherDTOAplicacaoMaterial(NumeroRequisicao As Integer, _
                                                  MesAplicacao As Date, _
                                                  CodigoResponsavel As Integer, _
                                                  NomeResponsavel As String, _
                                                  Observacao As String, _
                                                  CodigoPersonalizacao As Integer, _
                                                  DescricaoPersonalizacao As String, _
                                                  Usuario As String, _
                                                  seApontaSi As Boolean, _
                                                  rsItensAplicacao As UAUADODB.Recordset, _
                                                  rsSiItensAplicacao As UAUADODB.Recordset) As ResultadoExecucao
        ' Starts as a success but is replaced by GerarAplicacaoMaterial's result before being
        ' returned.
        Dim resultado As New ResultadoExecucao With {.Sucesso = True}
        Dim requisicao As New RequisicaoEstoqueDTO
        Dim itemRequisicaoAplicacao As New ItemRequisicaoEstoqueDTO
        Dim itensRequisicao As New List(Of ItemRequisicaoEstoqueDTO)
        Dim itemSaida As New SaidaItemEstoqueDTO
        Dim vinculos As New List(Of VinculoEstoqueDTO)

        Dim itemRequisicao As ItemRequisicaoEstoqueDTO
        Dim itemVinculo As VinculoEstoqueDTO
        Dim numeroItemRequisicao As Integer

        Try

            requisicao.NumeroRequisicao = NumeroRequisicao
            requisicao.MesAplicacao = MesAplicacao
            ' Requests built here are never marked emergencial.
            requisicao.Emergencial = False
            requisicao.CodigoResponsavel = CodigoResponsavel
            requisicao.Responsavel = NomeResponsavel
            requisicao.Observacao = Observacao
            requisicao.Personalizacao = CodigoPersonalizacao
            requisicao.PersonalizacaoDescricao = DescricaoPersonalizacao

            itemRequisicaoAplicacao.NumeroRequisicao = NumeroRequisicao
            itemSaida.NumeroRequisicao = NumeroRequisicao
            itemSaida.Observacao = ""

            rsItensAplicacao.MoveFirst()

            ' The company and work of the whole request come from the first item row. An empty
            ' item recordset leaves them unset and the request without items.
            If rsItensAplicacao.EOF = False Then

                requisicao.CodigoEmpresa = rsItensAplicacao("Empresa").Value
                requisicao.CodigoObra = rsItensAplicacao("Obra").Value

                Do Until rsItensAplicacao.EOF = True

                    ' Posicao_tmp becomes the item number shared by the item and its SaidaItem.
                    ' The same number later keys _DadosComProcesso, tags the lots as CodigoItem
                    ' and is copied into the attached links.
                    numeroItemRequisicao = rsItensAplicacao("Posicao_tmp").Value

                    ' Quantidade and SaidaItem.Quantidade both take Qtde_ItensMnt.
                    ' CarregarItensInsumosRequisicao spreads SaidaItem.Quantidade over the lots,
                    ' while ValidaAplicacaoMaterial checks Quantidade against Saldo, which comes
                    ' from saldo_tmp.
                    itensRequisicao.Add(New ItemRequisicaoEstoqueDTO With
                                        {
                                            .NumeroItem = numeroItemRequisicao,
                                            .CodigoEmpresa = rsItensAplicacao("Empresa").Value,
                                            .CodigoObra = rsItensAplicacao("Obra").Value,
                                            .Insumo = rsItensAplicacao("CodIns_ItensMnt").Value,
                                            .Unidade = rsItensAplicacao("unid_tmp").Value,
                                            .Saldo = rsItensAplicacao("saldo_tmp").Value,
                                            .Quantidade = rsItensAplicacao("Qtde_ItensMnt").Value,
                                            .PrecoUnitario = rsItensAplicacao("Valor").Value,
                                            .CasaDecimal = rsItensAplicacao("casadecqtde_temp").Value,
                                            .DescricaoInsumo = rsItensAplicacao("descins_tmp").Value,
                                            .SaidaItem = New Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.DTOs.SaidaItemEstoqueDTO _
                                                         With
                                                         {
                                                            .NumeroItem = numeroItemRequisicao,
                                                            .CodigoEmpresa = rsItensAplicacao("Empresa").Value,
                                                            .CodigoObra = rsItensAplicacao("Obra").Value,
                                                            .Quantidade = rsItensAplicacao("Qtde_ItensMnt").Value,
                                                            .QuantidadeSolicitada = rsItensAplicacao("Qtde_ItensMnt").Value,
                                                            .DescricaoInsumo = rsItensAplicacao("descins_tmp").Value
                                                         }
                                        })

                    rsItensAplicacao.MoveNext()

                Loop

            End If

            ' SI links are read independently of the items. Each becomes a VinculoEstoqueDTO in
            ' which the fields without a source column (Total, Saldo, NumeroItemContrato, category
            ' and product texts) are set to zero or empty.
            rsSiItensAplicacao.MoveFirst()

            Do Until rsSiItensAplicacao.EOF = True

                itemVinculo = New VinculoEstoqueDTO
                itemVinculo.CodigoRequisicao = NumeroRequisicao
                ' numeroItemRequisicao still holds the number of the last item row read above, or
                ' 0 when there were none. The loop after this one reassigns CodigoItem for every
                ' link whose input matches an item.
                itemVinculo.CodigoItem = numeroItemRequisicao
                itemVinculo.Empresa = rsSiItensAplicacao("Empresa_si").Value
                itemVinculo.Obra = rsSiItensAplicacao("Obra_si").Value
                itemVinculo.Item = rsSiItensAplicacao("Item_si").Value
                itemVinculo.Produto = rsSiItensAplicacao("Prod_si").Value
                itemVinculo.Contrato = rsSiItensAplicacao("Contrato_si").Value
                itemVinculo.Servico = rsSiItensAplicacao("Comp_si").Value
                itemVinculo.DescricaoServico = rsSiItensAplicacao("Descr_plt").Value
                itemVinculo.Insumo = rsSiItensAplicacao("Ins_si").Value
                itemVinculo.MesReferencia = rsSiItensAplicacao("PlMes_si").Value
                itemVinculo.Quantidade = rsSiItensAplicacao("Qdade_si").Value
                itemVinculo.Preco = rsSiItensAplicacao("Preco_si").Value
                itemVinculo.Descricao = rsSiItensAplicacao("Ins_cins").Value
                itemVinculo.Unidade = rsSiItensAplicacao("Unid_ins").Value
                itemVinculo.CategoriaInsumo = ""
                itemVinculo.DescricaoInsumo = rsSiItensAplicacao("Descricao_si").Value
                itemVinculo.NumeroItemContrato = 0
                itemVinculo.DescricaoProduto = ""
                itemVinculo.Tipo = rsSiItensAplicacao("G1G2_ins").Value
                itemVinculo.Total = 0
                ' porc_tmp and CodInsSelecionado_tmp carry the percentage and the selected stock
                ' input. CodigoInsumoVinculado is the only field used to attach the link to an
                ' item.
                itemVinculo.percent = rsSiItensAplicacao("porc_tmp").Value
                itemVinculo.CodigoInsumoVinculado = rsSiItensAplicacao("CodInsSelecionado_tmp").Value
                itemVinculo.DescricaoCategoria = ""
                itemVinculo.Saldo = 0

                vinculos.Add(itemVinculo)
                rsSiItensAplicacao.MoveNext()

            Loop

            requisicao.ItensRequisicao = itensRequisicao
            Dim itensVinculos As List(Of VinculoEstoqueDTO)

            ' Links are attached by input code: every link whose CodigoInsumoVinculado equals the
            ' item's Insumo goes to that item and takes its NumeroItem. A link that matches no
            ' item is attached to none.
            For Each itemRequisicao In requisicao.ItensRequisicao
                itensVinculos = vinculos.FindAll(Function(x) x.CodigoInsumoVinculado = itemRequisicao.Insumo)
                itensVinculos.ForEach(Sub(v) v.CodigoItem = itemRequisicao.NumeroItem)
                itemRequisicao.Vinculos = itensVinculos
            Next

            ' The seApontaSi flag chooses between SI-driven and direct application inside
            ' GerarAplicacaoMaterial.
            resultado = GerarAplicacaoMaterial(requisicao, Usuario, seApontaSi)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Prepares the lots, validates the request, reserves a requisition number and applies the
    ''' material. It returns the first failing result or the last successful one. Validation
    ''' failures return before any number is reserved or stock is changed, but by then the
    ''' preparation steps may already have rebuilt SiSaida.
    ''' </summary>
    Public Function GerarAplicacaoMaterial(requisicao As RequisicaoEstoqueDTO, _
                                           usuario As String, _
                                           seApontaSI As Boolean) _
                                           As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim busNumControle As New GerNumControl
            Dim busSaida As New GerSaida
            Dim busAntCusto As New AntecipacaoCusto
            Dim repAux As New FEstoque
            Dim busEstoque As New GerEstoque
            Dim listItensAplicacao As New List(Of ItemProcSIInfo)
            Dim listItensAplicacaoFiltro As New List(Of ItemProcSIInfo)
            Dim busSi As New Obras.GerSi

            ' Fixes _UtilizaPeps before the next call loads and sorts _DadosEstoque and sets each
            ' lot's QtdeAplic. The SiSaida copy step after that receives the filled _DadosEstoque,
            ' so the three calls must stay in this order.
            CarregarConfigGeraisAplicacao()

            ' aqui o estoque deverá suportar a listagem do SIs disponiveis para aplicação
            ' retornar os insumos já com a flag setada de sortear pelas SI's
            CarregarItensInsumosRequisicao(requisicao.ItensRequisicao, seApontaSI)

            ' Cria uma copia da SiSaída, por meio da Saída - antes da Vbs era uma SqlProcedure
            busSi.CriaSiSaidaMesesSIsItemEstoque(requisicao.CodigoEmpresa, requisicao.CodigoObra, _DadosEstoque)

            ' prmMes is the first day of MesAplicacao's month, returned as Object. Every later
            ' check, SiSaida recalculation and application uses this month.
            Dim prmMes As Object = MetodosGerais.RetornaInicioFimMes(Comp.Enumeradores.TipoDataRetorno.InicioMes, requisicao.MesAplicacao)

            ' The month's SiSaida is rebuilt with the three-argument CalcularSiSaida only when
            ' GerSaida reports that it is needed. prmMes is converted implicitly to that
            ' overload's String parameter.
            If busSaida.VerificarNecessidadeCriarSISaida(requisicao.CodigoEmpresa, requisicao.CodigoObra, prmMes) Then
                CalcularSiSaida(requisicao.CodigoEmpresa, requisicao.CodigoObra, prmMes)
            End If

            ' Checks permission, responsible person, quantities and month closing. A failure
            ' returns before the requisition number is reserved.
            resultado = ValidaAplicacaoMaterial(requisicao, usuario)

            If resultado.Sucesso = False Then
                Return resultado
            End If

            ' VALIDAR O LIMITE DE CUSTO DESDE QUE A PROPRIEDADE CONTROLA LIMITE PARA OBRA ESTEJA MARCADO
            resultado = ValidaLimiteDefinidoPorObra(requisicao.CodigoEmpresa, requisicao.CodigoObra, requisicao.ItensRequisicao, prmMes, usuario)

            ' The cost-limit result is tested here. As with the validation above, a failure ends
            ' the call before any number is generated.
            If resultado.Sucesso = False Then
                Return resultado
            End If

            ' Reserved only after both validations pass. The number is kept as Object and
            ' converted implicitly wherever an Integer is expected.
            Dim numeroRequisicao As Object = busNumControle.GeraNumControl("REQUISICOES", requisicao.CodigoEmpresa)

            ' Passed ByRef to every AplicarMaterialRequisicao call and incremented there for each
            ' requisition line created. Line numbers therefore run 1, 2, 3 and onward across all
            ' lots and processes of the requisition.
            Dim numeroItemNaRequisicao As Integer = 0
            'VERIFICAR SE O INSUMO UTILIZADO JÁ NÃO FOI SELECIONADO ANTES
            Dim controle As Integer = 0
            ' In the SI branch, listInsumos is the ordered list of lots, one entry per split.
            ' controle indexes it so that AplicarMaterialRequisicao can compare an entry with its
            ' neighbours. In the direct branch it stays empty, and AplicarMaterialRequisicao reads
            ' it only in SI mode.
            Dim listInsumos As New List(Of Obras.DadosEstoqueRequisicao)

            _numRequisicaoTransf = numeroRequisicao

            If seApontaSI Then
                Dim buscaInsumoAdicionar As Obras.DadosEstoqueRequisicao
                Dim quantidadeAplicada As Decimal
                Dim saldoCalculado As Double
                Dim vinculos As List(Of VinculoEstoqueSIMobInfo)

                ' Loads the links saved for the incoming requisicao.NumeroRequisicao, not for the
                ' number just reserved.
                vinculos = BuscarListaVinculosSIPorRequisicao(requisicao.NumeroRequisicao)

                ' Merges link rows that share company, work, product, contract, service, item, PL
                ' input and requisition item, summing their quantity. Example: two rows with the
                ' same keys and quantities 2 and 3 become one row with 5.
                vinculos = (From Si In vinculos
                            Group Si By keys = New With {Key Si.EmpresaReqEst_reitensSi,
                                                         Key Si.ObraReqEst_reitensSi,
                                                         Key Si.Produto_reitensSi,
                                                         Key Si.CodContrato_reitensSi,
                                                         Key Si.Servico_reitensSi,
                                                         Key Si.Item_reitensSi,
                                                         Key Si.InsumoItemReq_reitensSi,
                                                         Key Si.NumItemReq_reitensSi} Into Group
                            Select New VinculoEstoqueSIMobInfo With
                            {
                                .EmpresaReqEst_reitensSi = keys.EmpresaReqEst_reitensSi,
                                .ObraReqEst_reitensSi = keys.ObraReqEst_reitensSi,
                                .Produto_reitensSi = keys.Produto_reitensSi,
                                .CodContrato_reitensSi = keys.CodContrato_reitensSi,
                                .Servico_reitensSi = keys.Servico_reitensSi,
                                .Item_reitensSi = keys.Item_reitensSi,
                                .InsumoItemReq_reitensSi = keys.InsumoItemReq_reitensSi,
                                .NumItemReq_reitensSi = keys.NumItemReq_reitensSi,
                                .QuantidadeItemReq_reitensSi = Group.Sum(Function(x) x.QuantidadeItemReq_reitensSi)
                            }).ToList

                ' Processing follows requisition item order.
                vinculos = vinculos.OrderBy(Function(x) x.NumItemReq_reitensSi).ToList

                ' Splits each link's quantity over the processes holding the lot's input,
                ' producing one ItemProcSIInfo per link and process with its share in Qtde_itsi.
                listItensAplicacao = MontaListarVinculosApontaSiPorProcesso(vinculos, requisicao)


                For Each item In vinculos

                    ' First pass: every link must still have a lot for its item; otherwise the
                    ' application stops with a message before any split is applied.
                    buscaInsumoAdicionar = _DadosEstoque.Find(Function(x) x.CodigoItem = item.NumItemReq_reitensSi)

                    If IsNothing(buscaInsumoAdicionar) Then
                        resultado.Mensagem = "Esse insumo não está mais disponível nos dados de estoque."
                        resultado.Sucesso = False
                        Return resultado
                    End If

                    ' TRAZER A LISTA DE SI'S PARA AQUELE INSUMO, PARA CRIAR OS ELEMENTOS DE SAIDA COM AS PRÓPRIAS SI'S
                    listItensAplicacaoFiltro = listItensAplicacao.Where(Function(x) x.Item_itsi = item.Item_reitensSi _
                                                                    And x.Comp_itsi = item.Servico_reitensSi _
                                                                    And x.Prod_itsi = item.Produto_reitensSi _
                                                                    And x.Contrato_itsi = item.CodContrato_reitensSi _
                                                                    And x.InsumoProc_itsi = buscaInsumoAdicionar.Insumo _
                                                                    And x.InsumoPL_itsi = item.InsumoItemReq_reitensSi).ToList

                    ' Each split adds the lot of its input and process to listInsumos; Find
                    ' returns Nothing when there is none. The second pass filters the same splits
                    ' in the same order, because LINQ OrderBy is stable and its key is equal
                    ' within the filter. The n-th call there therefore matches listInsumos(n).
                    For Each itemAdicionar In listItensAplicacaoFiltro

                        listInsumos.Add(_DadosEstoque.Find(Function(x) x.Insumo = itemAdicionar.InsumoProc_itsi _
                                                            And x.NumProc = itemAdicionar.NumProc_itsi))

                    Next

                Next

                ' Second pass: applies each split. controle restarts at 0 and is incremented once
                ' per call, keeping it aligned with listInsumos.
                controle = 0
                For Each item In vinculos
                    ' No Nothing check is made here because the first pass already returned when a
                    ' lot was missing.
                    buscaInsumoAdicionar = _DadosEstoque.Find(Function(x) x.CodigoItem = item.NumItemReq_reitensSi)

                    listItensAplicacaoFiltro = (From s In listItensAplicacao
                                                 Where s.Item_itsi = item.Item_reitensSi _
                                                                    And s.Comp_itsi = item.Servico_reitensSi _
                                                                    And s.Prod_itsi = item.Produto_reitensSi _
                                                                    And s.Contrato_itsi = item.CodContrato_reitensSi _
                                                                    And s.InsumoProc_itsi = buscaInsumoAdicionar.Insumo _
                                                                    And s.InsumoPL_itsi = item.InsumoItemReq_reitensSi Select s).OrderBy(Function(x) x.InsumoProc_itsi).ToList

                    For Each itemAdicionar In listItensAplicacaoFiltro
                        ' Narrows to the lot of this split's process, taking the first match in
                        ' the sorted _DadosEstoque.
                        buscaInsumoAdicionar = _DadosEstoque.Find(Function(x) x.CodigoItem = item.NumItemReq_reitensSi And x.NumProc = itemAdicionar.NumProc_itsi)

                        ' Sums all splits for the same process and input across every link, not
                        ' just this one. The result is passed as quantidadeTotalItem, which
                        ' AplicarMaterialRequisicao posts when it creates the line for that
                        ' process.
                        quantidadeAplicada = (From s In listItensAplicacao
                                             Where s.NumProc_itsi = itemAdicionar.NumProc_itsi And s.InsumoProc_itsi = itemAdicionar.InsumoProc_itsi
                                             Select s.Qtde_itsi).Sum()

                        ' The total is capped at the lot's QtdeAplic, which in SI mode is its
                        ' saldo passed through TruncaN, and the split's own quantity is capped
                        ' too. Example: splits summing 12 on a lot with QtdeAplic 10 apply 10.
                        If quantidadeAplicada > buscaInsumoAdicionar.QtdeAplic Then
                            quantidadeAplicada = buscaInsumoAdicionar.QtdeAplic
                            itemAdicionar.Qtde_itsi = buscaInsumoAdicionar.QtdeAplic
                        End If

                        saldoCalculado = buscaInsumoAdicionar.Saldo - quantidadeAplicada

                        ' When the remainder left in the lot is positive, below 0.01 and worth
                        ' 0.00 at the lot's unit price rounded to two decimals, the whole saldo is
                        ' applied instead. Example: saldo 10 with 9.995 applied leaves 0.005. At
                        ' 0.80 that is worth 0.004, which rounds to 0.00, so 10 is applied.
                        If saldoCalculado > 0 AndAlso saldoCalculado < 0.01 Then
                            If MetodosGerais.Round(saldoCalculado * buscaInsumoAdicionar.PrecoUnit, 2, MidpointRounding.AwayFromZero) = 0 Then
                                quantidadeAplicada = buscaInsumoAdicionar.Saldo
                            End If
                        End If

                        ' The split quantity goes in quantidade and the process total in
                        ' quantidadeTotalItem. The link's SI keys identify the SI against which
                        ' the exit is recorded.
                        resultado = AplicarMaterialRequisicao(listInsumos, _
                                 seApontaSI, _
                                 controle, _
                                 buscaInsumoAdicionar.Empresa, _
                                 buscaInsumoAdicionar.Obra, _
                                 prmMes, _
                                 usuario, _
                                 buscaInsumoAdicionar.NumEst, _
                                 buscaInsumoAdicionar.NumProc, _
                                 numeroRequisicao, _
                                 itemAdicionar.Qtde_itsi, _
                                 quantidadeAplicada, _
                                 buscaInsumoAdicionar.Insumo, _
                                 buscaInsumoAdicionar.Unid, _
                                 buscaInsumoAdicionar.DescrIns, _
                                 numeroItemNaRequisicao, _
                                 requisicao.CodigoResponsavel, _
                                 requisicao.Observacao, _
                                 requisicao.NumeroRequisicao, _
                                 requisicao.Personalizacao, _
                                 buscaInsumoAdicionar.CAP, _
                                 item.Item_reitensSi, _
                                 item.Produto_reitensSi, _
                                 item.CodContrato_reitensSi, _
                                 item.Servico_reitensSi, _
                                 item.InsumoItemReq_reitensSi)
                        ' aqui existe um loop de criação de saída/requisição para a quantidade de SIs selecionada para aquele item de insumo na Tela de itens de saídas

                        controle += 1

                        ' Stops at the first failure; lines applied in earlier iterations are not
                        ' undone here.
                        If resultado.Sucesso = False Then
                            Return resultado
                        End If

                    Next

                Next

                Return resultado

            Else

                ' Direct branch: every lot with QtdeAplic above zero is applied in sorted lot
                ' order. That quantity is used as both split and total, and the SI keys are left
                ' empty.
                controle = 0

                For Each item In _DadosEstoque
                    If item.QtdeAplic > 0 Then
                        resultado = AplicarMaterialRequisicao(listInsumos, seApontaSI, controle, item.Empresa, item.Obra, prmMes, usuario, item.NumEst, item.NumProc, _
                                             numeroRequisicao, item.QtdeAplic, item.QtdeAplic, item.Insumo, item.Unid, item.DescrIns, numeroItemNaRequisicao, _
                                             requisicao.CodigoResponsavel, requisicao.Observacao, requisicao.NumeroRequisicao, requisicao.Personalizacao, item.CAP, "", 0, 0, "", "")
                        controle += 1

                        If resultado.Sucesso = False Then
                            ' Exit For still returns the failing result below, after the earlier
                            ' lots have been applied.
                            Exit For
                        End If
                    End If
                Next

                Return resultado

            End If

        Catch resultadoEx As Exception
            Throw
        End Try

    End Function

    Private Sub CarregarConfigGeraisAplicacao()
        Dim busConfig As New GerConfiguracoesUAU

        Try

            ' Reads the PEPS switch from the ConfGeral section. A missing setting defaults to
            ' "Não" and therefore gives False.
            _UtilizaPeps = busConfig.ConsultarConfigGerais("ConfGeral", "WUtilizarPEPSAplicacaoEstoque", "Não") = "Sim"

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' For each grouped link, queries the SI balance per process and stock lot for the lot's input
    ''' and fills the link quantity greedily. Rows are taken in the order EstoqueAplicarSIProcessos
    ''' sorts them: entry date under PEPS, otherwise process number. Example: a link of 7 over rows
    ''' with balances 5 and 4 yields splits of 5 and 2. Any quantity beyond the rows' total is left
    ''' unassigned.
    ''' </summary>
    Private Function MontaListarVinculosApontaSiPorProcesso(vinculos As List(Of VinculoEstoqueSIMobInfo), _
                                                            requisicao As RequisicaoEstoqueDTO) _
        As List(Of ItemProcSIInfo)

        Dim listItensAplicacao As New List(Of ItemProcSIInfo)
        Dim rs As New UAUADODB.Recordset
        Dim bus As New DAL.SqlClientEntity
        Dim strSql As String
        Dim itemAdicionar As ItemProcSIInfo

        Try

            For Each item In vinculos
                Dim quantidadeAplicada As Double = 0.0
                Dim itemRequisicao As Obras.DadosEstoqueRequisicao = _DadosEstoque.Find(Function(x) x.CodigoItem = item.NumItemReq_reitensSi)

                ' A link whose item has no lot ends the whole method and returns the splits built
                ' so far. GerarAplicacaoMaterial's first pass then reports the missing lot.
                If IsNothing(itemRequisicao) Then
                    Return listItensAplicacao
                End If

                Dim separador As String = ", "
                Dim strProcessos As String
                ' Lists the processes of this item's lots that received QtdeAplic, joined as, for
                ' example, "12, 15". EstoqueAplicarSIProcessos turns them into an IN filter, but
                ' only together with the PL keys, and an empty string adds no process filter.
                Dim listProcessos As IEnumerable(Of Obras.DadosEstoqueRequisicao) = _DadosEstoque.Where(Function(x) x.CodigoItem = item.NumItemReq_reitensSi And x.QtdeAplic > 0)
                strProcessos = String.Join(separador, listProcessos.Select(Function(z) z.NumProc))
                ' itemDTO supplies the item's Saldo for the query. An item number absent from the
                ' request makes it Nothing, and reading Saldo then throws NullReferenceException.
                Dim itemDTO As ItemRequisicaoEstoqueDTO = requisicao.ItensRequisicao.Find(Function(x) x.NumeroItem = item.NumItemReq_reitensSi)
                quantidadeAplicada = item.QuantidadeItemReq_reitensSi
                strSql = EstoqueAplicarSIProcessos(item.ObraReqEst_reitensSi, _
                                                   item.EmpresaReqEst_reitensSi, _
                                                   itemRequisicao.Insumo, _
                                                   itemDTO.Saldo, _
                                                   itemRequisicao.Unid, _
                                                   itemRequisicao.CasaDecQtde, _
                                                   item.InsumoItemReq_reitensSi, _
                                                   item.Item_reitensSi, _
                                                   item.Servico_reitensSi, _
                                                   item.CodContrato_reitensSi, _
                                                   item.Produto_reitensSi, strProcessos)

                rs = bus.LoadSqlRecordset(strSql)

                Do Until rs.EOF
                    ' Rows without a positive balance are skipped. A new ItemProcSIInfo is created
                    ' per row so that shares are never added into an earlier object.
                    If rs.Fields("qtde_estsaldo").Value > 0 Then
                        ' CRIAR NOVO PARA NÃO SOMAR
                        itemAdicionar = New ItemProcSIInfo()

                        ' Takes the smaller of what is left and the row's balance, comparing both
                        ' through MetodosGerais.Dec.
                        If MetodosGerais.Dec(quantidadeAplicada) <= MetodosGerais.Dec(rs.Fields("qtde_estsaldo").Value) Then
                            itemAdicionar.Qtde_itsi = quantidadeAplicada
                            quantidadeAplicada = 0
                        Else
                            itemAdicionar.Qtde_itsi = rs.Fields("qtde_estsaldo").Value
                            quantidadeAplicada = MetodosGerais.Dec(quantidadeAplicada) - MetodosGerais.Dec(rs.Fields("qtde_estsaldo").Value)
                        End If

                        itemAdicionar.Empresa_itsi = item.EmpresaReqEst_reitensSi
                        itemAdicionar.Obra_itsi = item.ObraReqEst_reitensSi
                        itemAdicionar.InsumoProc_itsi = itemRequisicao.Insumo
                        itemAdicionar.Item_itsi = item.Item_reitensSi
                        itemAdicionar.Comp_itsi = item.Servico_reitensSi
                        itemAdicionar.Prod_itsi = item.Produto_reitensSi
                        itemAdicionar.Contrato_itsi = item.CodContrato_reitensSi
                        itemAdicionar.InsumoPL_itsi = item.InsumoItemReq_reitensSi
                        itemAdicionar.NumProc_itsi = rs.Fields("NumProc_itsi").Value

                        listItensAplicacao.Add(itemAdicionar)

                        ' Once the link is fully covered, the remaining process rows are not read.
                        If quantidadeAplicada = 0 Then
                            Exit Do
                        End If
                    End If

                    rs.MoveNext()
                Loop
            Next

            Return listItensAplicacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Applies one split. It checks pending SI steps and cost anticipation, and for the first split
    ''' of a process creates the line and exit through CriarRequisicoes. It then validates the
    ''' resulting stock, recalculates SiSaida or records the SI exit, and checks the month's
    ''' application against the approved SIs. numeroItem is ByRef so the caller's line counter
    ''' advances. A quantity of zero or less returns success without doing anything.
    ''' </summary>
    Private Function AplicarMaterialRequisicao(listInsumos As List(Of Obras.DadosEstoqueRequisicao), _
                                         seApontSI As Boolean, countItens As Integer, _
                                         empresa As Integer, _
                                         obra As String, _
                                         mesAplicacao As Date, _
                                         usuario As String, _
                                         numEstoque As Integer, _
                                         numProcesso As Integer, _
                                         numeroRequisicao As Integer, _
                                         quantidade As Decimal, _
                                         quantidadeTotalItem As Decimal, _
                                         insumo As String, _
                                         unidade As String, _
                                         descricaoInsumo As String, _
                                         ByRef numeroItem As Integer, _
                                         codResp As Integer, _
                                         descObs As String, _
                                         numReqEmp As String, _
                                         numPer As Integer, _
                                         capSaida As String, _
                                         Optional strItem As String = "", _
                                         Optional lngProd As Long = 0, _
                                         Optional lngContrato As Long = 0, _
                                         Optional strCompPl As String = "", _
                                         Optional strInsumoPL As String = "") As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim configProc As CasaDecimalProcessoDTO
            Dim busNumControle As New GerNumControl
            Dim busSaida As New GerSaida
            Dim busAntCusto As New AntecipacaoCusto
            Dim antCustoOrigem As New AntecipacaoCustoOrigem
            Dim repAux As New FEstoque
            Dim seProcAplicMat As Boolean
            Dim numeroSaida As Integer
            Dim quantidadeAplicarProcessos As Integer
            Dim codAux As New ItemAplicacao
            ' totalAplicadoItem is Object and is reassigned below to the process total, then to
            ' zero or the split quantity. totalAplicadoAux keeps the original split quantity for
            ' the SI bookkeeping.
            Dim totalAplicadoItem As Object = quantidade
            Dim totalAplicadoAux As Decimal = quantidade
            Dim qtdeAplicada As Decimal = 0
            Dim msgProc As String = ""
            Dim obrAux2 As New GerAplicacaoEstoque
            Dim busSaida2 As New Comp.GerSaida
            Dim seCriaRequisicao As Boolean = True
            Dim seCriaSaida As Boolean = False

            If totalAplicadoItem > 0 Then

                ' VERIFICAR SE JÁ HOUVER ALGUM PASSO PENDENTE, PARA SOLICITAR AO USUÁRIO QUE DÊ ANDAMENTO NESSES PASSOS, ANTES DE 
                ' EFETUAR O APONTAMENTO DE MATERIAL EM UM PERÍODO FUTURO

                VerificarSIsQtdeFechamQtdeItem(empresa, obra, numProcesso, insumo, usuario)

                ' Runs after VerificarSIsQtdeFechamQtdeItem has closed any small SI gap for the
                ' process input. The month is normalised to its first day for the anticipation
                ' check and every later step.
                mesAplicacao = MetodosGerais.RetornaInicioFimMes(Comp.Enumeradores.TipoDataRetorno.InicioMes, mesAplicacao)

                ' Asks AntecipacaoCustoOrigem whether cost must be anticipated for this input,
                ' process, month and quantity. A failure skips every later step and is returned as
                ' it is.
                resultado = antCustoOrigem.VerificaNecessidadeAnteciparCusto(empresa, obra, insumo, descricaoInsumo, numProcesso, mesAplicacao, totalAplicadoItem + qtdeAplicada, usuario, 1, seApontSI, strItem, lngProd, lngContrato, strCompPl, strInsumoPL, AntecipacaoCustoOrigem.TelaManutDataProrrogParcela.DemaisTelas, "")

                If resultado.Sucesso = True Then

                    resultado.AddMensagem("")

                    ' In SI mode only, the last index of listInsumos is kept for the end-of-run
                    ' test below, and the quantity to post becomes the process total instead of
                    ' the split.
                    If seApontSI = True Then
                        ' VERIFICAR QUAIS PROCESSOS POSSUEM MESMO INSUMO PARA TRAZER SALDO TOTAL
                        ' SE QUANTIDADE ITENS CONDIZ COM A DIGITADA, TRAZER ESTOQUE PARA VERIFICAR VALOR (QUANDO O PROCESSO PODE IR NEGATIVO)
                        quantidadeAplicarProcessos = listInsumos.Count - 1
                        totalAplicadoItem = quantidadeTotalItem
                        repAux = RetornaEstoqueAplicado(numEstoque, empresa)

                        ' A split whose previous listInsumos entry has the same input and process
                        ' creates no new line, because the first split of that run already posted
                        ' the whole process total. Example: entries A/1, A/1, A/2 create lines on
                        ' calls 0 and 2 only.
                        If countItens > 0 Then

                            If listInsumos(countItens - 1).Insumo = insumo And listInsumos(countItens - 1).NumProc = numProcesso Then

                                If seCriaSaida Then
                                    Return resultado
                                End If

                                seCriaRequisicao = False

                            Else

                                seCriaRequisicao = True
                                seCriaSaida = False

                            End If

                        End If
                    End If

                    ' Reloads the stock row so that creation reads its current quantity and price.
                    If seCriaRequisicao = True Then
                        repAux = RetornaEstoqueAplicado(numEstoque, empresa)
                    End If

                    ' Proceeds when only SI bookkeeping is needed or the stock row still exists. A
                    ' row already deleted skips creation and the SiSaida steps for this call.
                    If seCriaRequisicao = False OrElse repAux.RowCount > 0 Then

                        If seCriaRequisicao = True Then

                            ' Decimal places of the process, used to format quantity and price for
                            ' every write and message below.
                            configProc = UAUObras.RetornaQtdeCasasDecProcesso(empresa, obra, numProcesso)

                            ' An ESTSAIDA number is reserved before the value check, so one is
                            ' taken even when no line is created.
                            numeroSaida = busNumControle.GeraNumControl("ESTSAIDA", empresa)

                            ' Creates the line only when quantity times unit price is positive, so
                            ' a zero-priced stock row posts nothing.
                            If totalAplicadoItem * repAux.GetColumn("ValPrecoUnit_Est") > 0 Then
                                _numSaidaTransf = numeroSaida

                                numeroItem += 1
                                seProcAplicMat = CriarRequisicoes(empresa, mesAplicacao, usuario, seApontSI, configProc, repAux, seProcAplicMat, numEstoque, numeroSaida, _
                                                         numeroRequisicao, numeroItem, totalAplicadoItem, insumo, unidade, codResp, descObs, numReqEmp, _
                                                         numPer, capSaida)

                                Dim rep As New FEstoque
                                ' After the write, looks for stock rows of this input and process
                                ' whose remaining value casts to 0.00 and whose exits also total
                                ' 0.00 or do not exist. Finding one makes the call fail. The
                                ' writes already made by CriarRequisicoes stay in place.
                                msgProc = String.Format(" SELECT Empresa_est, NumProc_Est, Obra_Est, Ins_Est, SUM(Qtde_Est) AS Qtde, ValPrecoUnit_Est  " & vbCrLf &
                                                        "                                        From FEstoque " & vbCrLf &
                                                        "                                        WHERE Empresa_est = {0}" & vbCrLf &
                                                        "                                              AND ins_est = '{1}'" & vbCrLf &
                                                        "                                              AND NumProc_est = {2}" & vbCrLf &
                                                        "                                              AND Obra_est = '{3}'" & vbCrLf &
                                                        "                                        Group BY Empresa_est, NumProc_Est, Obra_Est, Ins_Est, NumEst_est, ValPrecoUnit_Est" & vbCrLf &
                                                        "                                        HAVING CAST(SUM(Qtde_est) * ValPrecoUnit_Est AS NUMERIC(18,2)) = 0 " & vbCrLf &
                                                        "                                              AND COALESCE((SELECT CAST(SUM(Qtde_sai) * ValPrecoUnit_sai AS NUMERIC(18,2)) " & vbCrLf &
                                                        "                                                    FROM Saida " & vbCrLf &
                                                        "                                                    WHERE Empresa_sai = Empresa_est " & vbCrLf &
                                                        "                                                       AND Ins_sai = ins_est " & vbCrLf &
                                                        "                                                       And NumProc_sai = NumProc_est " & vbCrLf &
                                                        "                                                       AND Obra_sai = Obra_est GROUP BY ValPrecoUnit_sai), 0) = 0", empresa, insumo, numProcesso, obra)
                                rep.LoadDefaultView(msgProc)

                                If rep.RowCount > 0 Then
                                    ' MONTAR MENSAGEM COM OS DADOS PARA O USUÁRIO VISUALIZAR!!!
                                    resultado.Sucesso = False

                                    ' The failure message compares the original stock, the applied
                                    ' quantity and the updated stock, each formatted with the
                                    ' process's decimals.
                                    resultado.AddMensagem("A quantidade informada para aplicação [" + UAUObras.FormatarQtdeValor(totalAplicadoItem, configProc.Quantidade) + "]")
                                    resultado.AddMensagem(" resulta em um estoque com o total zerado. ")
                                    resultado.AddMensagem("ESTOQUE ORIGINAL ")
                                    resultado.AddMensagem(" Qtde.: " + UAUObras.FormatarQtdeValor(repAux.GetColumn("Qtde_est"), configProc.Quantidade))
                                    resultado.AddMensagem(" Preço: " + UAUObras.FormatarQtdeValor(repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco))
                                    resultado.AddMensagem(" Total: " + UAUObras.FormatarQtdeValor(repAux.GetColumn("Qtde_est") * repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco))
                                    resultado.AddMensagem("ESTOQUE APLICADO ")
                                    resultado.AddMensagem(" Qtde.: " + UAUObras.FormatarQtdeValor(totalAplicadoItem, configProc.Quantidade))
                                    resultado.AddMensagem(" Preço: " + UAUObras.FormatarQtdeValor(MetodosGerais.Dbl(repAux.GetColumn("ValPrecoUnit_Est")), configProc.Preco))
                                    resultado.AddMensagem(" Total: " + UAUObras.FormatarQtdeValor(totalAplicadoItem * repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco))
                                    resultado.AddMensagem("ESTOQUE ATUALIZADO: " & repAux.GetColumn("Qtde_est"))
                                    resultado.AddMensagem(" Qtde.: " + UAUObras.FormatarQtdeValor(MetodosGerais.Dbl(rep.GetColumn("Qtde")), configProc.Quantidade))
                                    resultado.AddMensagem(" Preço: " + UAUObras.FormatarQtdeValor(MetodosGerais.Dbl(repAux.GetColumn("ValPrecoUnit_Est")), configProc.Preco))
                                    resultado.AddMensagem(" Total: " + UAUObras.FormatarQtdeValor(rep.GetColumn("Qtde") * repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco))

                                    Return resultado

                                Else

                                    ' The payment-process validation runs only while no message
                                    ' has been collected; code 7 and the flags are passed as
                                    ' given.
                                    If resultado.Mensagem.Length = 0 Then

                                        msgProc = ""

                                        If ProcPagamento.ValidaProcPagamento(7, empresa, repAux.GetColumn("NumProc_est"), repAux.GetColumn("Obra_est"), msgProc, 0, False, False, "", 0, repAux.GetColumn("ins_est"), True, False) = False Then
                                            resultado.AddMensagem(msgProc)
                                            resultado.Sucesso = False

                                            Return resultado
                                        End If

                                        ' When the validation leaves no message, the month's
                                        ' temporary stock table is cleared for the work, since the
                                        ' application has now been made.
                                        If msgProc = "" Then
                                            ' VERIFICAR SE DEVE APAGAR A TABELA DE MATERIAL PARA PROCESSO PAGTO, POIS A APLICAÇÃO FOI REALIZADA
                                            UAUObras.ExcluirMesEstoqueTemp(empresa, repAux.GetColumn("Obra_est"), mesAplicacao)
                                        End If

                                        msgProc = ""

                                    End If

                                End If

                            End If

                        End If

                        If resultado.Mensagem.Length = 0 Then

                            msgProc = ""
                            ' From here totalAplicadoItem is 0 in direct mode and the split
                            ' quantity in SI mode; only BuscarItensAplicados reads it.
                            totalAplicadoItem = 0

                            If seApontSI Then
                                totalAplicadoItem = totalAplicadoAux
                            End If

                            ' SE QUANTIDADE APLICADA FOR 0, MAS HÁ APLICAÇÃO POR SI, "REFAZER" SI SAIDA DESSAS SIS
                            If seApontSI = False Then
                                ' Direct mode recalculates SiSaida for this process and input
                                ' through a separate instance. SI mode records the split against
                                ' its SI through BuscarItensAplicados using this call's exit
                                ' number, which is 0 when no line was created in this call.
                                obrAux2.CalcularSiSaida(empresa, obra, mesAplicacao, repAux.GetColumn("NumProc_est"), repAux.GetColumn("ins_est"))
                            Else

                                ' RETORNAR AS SIS APONTADAS PARA O INSUMO, COMPARANDO COM CADA SI PARA VER QUANDO ACABA A QUANTIDADE SETADA POR AQUELA SI
                                codAux.BuscarItensAplicados(empresa, obra, mesAplicacao, msgProc, False, numeroSaida, strInsumoPL, strCompPl, strItem, lngProd, lngContrato, totalAplicadoItem + qtdeAplicada, False)

                            End If

                            If seApontSI = False Then
                                ' Direct mode also records the value differences of the
                                ' requisition items against SiSaida. It then rejects the
                                ' application if the month's applied quantity would exceed the
                                ' approved SIs.
                                UAUAlmox.GravarValDifItensReqComSiSaida(empresa, numeroSaida, obra, repAux.GetColumn("ins_est"), repAux.GetColumn("NumProc_est"))

                                If Obras.MobileIntegration.Utilitarios.UAUObras.VerificarAplicacao(empresa, repAux.GetColumn("Obra_est"), mesAplicacao, repAux.GetColumn("ins_est"), repAux.GetColumn("NumProc_est"), True, False) = False Then
                                    resultado.AddMensagem("Esta aplicação não pode ser realizada.")
                                    resultado.AddMensagem("Quantidade aplicada no mês " + Format(mesAplicacao, "MM/yyyy") + " ficará maior que as SI's aprovadas para o insumo!")
                                    resultado.AddMensagem("Insumo: " & repAux.GetColumn("ins_est") & " - ")
                                    resultado.AddMensagem("Processo: " & repAux.GetColumn("NumProc_est") & ".")
                                    resultado.Sucesso = False

                                    Return resultado
                                End If
                            End If

                            ' Replaces resultado with the check that the SiSaida month matches the
                            ' requisition month.
                            resultado = busSaida2.ValidarMesSISaidaIgualMesReq(empresa, obra, numProcesso, insumo)

                            If resultado.Sucesso = False Then
                                Return resultado
                            End If

                        End If

                    End If

                    ' A message that BuscarItensAplicados left in msgProc is added to the result.
                    If msgProc <> "" Then
                        resultado.AddMensagem(msgProc)
                    End If

                    If seApontSI And resultado.Mensagem.Length = 0 Then

                        ' Runs once at the last split of a run, when there is no next entry or the
                        ' next one differs in input or process. OrElse is tested first in each
                        ' half, so listInsumos(countItens + 1) is never read past the end.
                        ' Example: with 3 entries, countItens = 2 gives 3 > 2 and the check runs.
                        If (countItens + 1 > quantidadeAplicarProcessos OrElse listInsumos(countItens + 1).Insumo <> listInsumos(countItens).Insumo) Or
                           (countItens + 1 > quantidadeAplicarProcessos OrElse listInsumos(countItens + 1).NumProc <> listInsumos(countItens).NumProc) Then

                            If Obras.MobileIntegration.Utilitarios.UAUObras.VerificarAplicacao(empresa, obra, mesAplicacao, insumo, numProcesso, True, False) = False Then
                                resultado.AddMensagem("Esta aplicação não pode ser realizada.")
                                resultado.AddMensagem("Quantidade aplicada no mês " + Format(mesAplicacao, "MM/yyyy") + " ficará maior que as SI's aprovadas para o insumo!")
                                resultado.AddMensagem("Insumo: " + insumo + " - ")
                                resultado.AddMensagem("Processo: " & numProcesso & ".")
                                resultado.Sucesso = False

                                Return resultado
                            End If

                        End If

                    End If

                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes one requisition line and its stock exit for the stock row in repAux. It then removes
    ''' the quantity from the storage locations and from FEstoque, and deletes the row once its
    ''' quantity, cast to the process's decimals, is zero or below. Quantity and price are formatted
    ''' with the process's decimal places before every write.
    ''' </summary>
    Private Function CriarRequisicoes(empresa As Integer, _
                                      mesAplicacao As Date, _
                                      usuario As String, _
                                      seApontaSI As Boolean, _
                                      configProc As CasaDecimalProcessoDTO, _
                                      repAux As FEstoque, _
                                      seProcAplicMat As Boolean, _
                                      numEstoque As Integer, _
                                      numSaida As Integer, _
                                      numeroRequisicao As Integer, _
                                      numeroItem As Integer, _
                                      quantidade As Decimal, _
                                      insumo As String, _
                                      unidade As String, _
                                      codResp As Integer, _
                                      descObs As String, _
                                      numReqEmp As String, _
                                      numPer As Integer, _
                                      capSaida As String) As Boolean

        Try

            Dim strSql As String
            Dim rlSaida As New FEstoque
            Dim rlAntCusto As New GerCalculoRescisao
            Dim numeroWithDot As New Globalization.NumberFormatInfo With {.NumberDecimalSeparator = "."}

            ' The requisition line links the stock row's process, order and quotation to the exit
            ' number reserved by the caller.
            UAUAlmox.RequisicoesCriar(numeroItem, empresa, repAux.GetColumn("Obra_est"), repAux.GetColumn("ins_est"), repAux.GetColumn("NumProc_est"), _
                                                  repAux.GetColumn("NumOc_est"), repAux.GetColumn("NumCot_est"), UAUObras.FormatarQtdeValor(quantidade, configProc.Quantidade), _
                                                  UAUObras.FormatarQtdeValor(repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco), numSaida, _
                                                  descObs, numeroRequisicao, mesAplicacao, usuario, "", "", "", "", numReqEmp, codResp, False, "")

            UAUAlmox.EstoqueSaidaCriar(repAux.GetColumn("NumProc_est"), empresa, repAux.GetColumn("Obra_est"), repAux.GetColumn("NumCot_est"), insumo, repAux.GetColumn("ControlaEst_est"), _
                                                   UAUObras.FormatarQtdeValor(quantidade, configProc.Quantidade), repAux.GetColumn("NumOc_est"), UAUObras.FormatarQtdeValor(repAux.GetColumn("ValPrecoUnit_Est"), configProc.Preco), _
                                                   numeroRequisicao, numSaida, usuario, False, capSaida, "", "", numPer, "", unidade, False, seProcAplicMat)

            ' SI mode takes the quantity from the locations of the in-memory lots; direct mode
            ' calls ExcluirLocalInsEstoque with an empty location.
            If seApontaSI Then
                ' Excluir o LocalInsEstoque, para as quantidades apontadas por SI
                ExcluirLocalEstoqueApontamento(insumo, unidade, numEstoque, repAux.GetColumn("NumProc_est"), empresa, repAux.GetColumn("Obra_est"), configProc.Quantidade, quantidade)
            Else
                UAUAlmox.ExcluirLocalInsEstoque(empresa, repAux.GetColumn("Obra_est"), insumo, unidade, "", numEstoque, True, configProc.Quantidade, quantidade)
            End If

            ' Str keeps a period as the decimal separator in the subtraction. Example: applying
            ' 2.5 to a row of 2.504 with 2 decimals leaves 0.004. The next statement then deletes
            ' the row, because CAST(0.004 AS NUMERIC(18,2)) is 0.00.
            strSql = " UPDATE FEstoque SET Qtde_est = Qtde_est - " & Str(UAUObras.FormatarQtdeValor(quantidade, configProc.Quantidade)) & " WHERE NumEst_est = " & numEstoque & "     AND Empresa_est = " & empresa
            rlSaida.ExecuteSql(strSql)
            strSql = " DELETE FROM FEstoque WHERE Empresa_est = " & empresa & " AND NumEst_est = " & numEstoque & " AND CAST(COALESCE(Qtde_est,0) AS NUMERIC(18," & configProc.Quantidade & ")) <= 0"
            rlSaida.ExecuteSql(strSql)
            ' Location totals are refreshed here only in direct mode; in SI mode
            ' ExcluirLocalEstoqueApontamento refreshes each location itself.
            If seApontaSI = False Then
                UAUAlmox.AtualizarLocalInsumo(empresa, repAux.GetColumn("Obra_est"), insumo, "", unidade)
            End If

            ' Returns the seProcAplicMat it received, the same flag handed to EstoqueSaidaCriar as
            ' its last argument.
            Return seProcAplicMat

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Checks, in order, inclusion permission on ALWIZREQ, the mandatory responsible person, each
    ''' item's quantity and the month closing. Permission and responsible failures return at once.
    ''' Item and month failures are all accumulated, so one result lists every problem.
    ''' </summary>
    Private Function ValidaAplicacaoMaterial(requisicao As RequisicaoEstoqueDTO, usuario As String) As ResultadoExecucao

        Try

            Dim permissao As New Comp.Seguranca.ValidadePermissao
            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim valorConfig As New GerConfiguracoesUAU
            Dim permissoes As New GerPermissoes
            Dim vapParametroObra As New GerVolta
            Dim mensFalta As New StringBuilder
            ' Per company and work configuration key; for example, company 1 and work "OB01" give
            ' "1|OB01".
            Dim vapChaveConfig As String = String.Format("{0}|{1}", requisicao.CodigoEmpresa, requisicao.CodigoObra)

#Region "Validações Config Gerais"

            '' Acesso do usuário
            permissao = permissoes.UsuarioPossuiPermissao(usuario, "ALWIZREQ", EnumPermissaoUAU.Inclusao)
            If permissao.TemPermissao = False Then
                resultado.Sucesso = False
                resultado.AddMensagem(permissao.MensValidacao)
                Return resultado
            End If

            ' Verifica se o responsável pela requisição é obrigatório. 
            If CDbl(valorConfig.ConsultarConfigGerais(vapChaveConfig, "WObrigPessMat", "0")) = 1 Then
                If String.IsNullOrEmpty(requisicao.Responsavel) Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Informe o responsável pela requisição.")
                    Return resultado
                End If
            End If

            For Each item In requisicao.ItensRequisicao

                ' A quantity of zero or less, or one above the item's Saldo, adds a message for
                ' that item and the loop continues with the next item.
                If item.Quantidade <= 0 Then
                    resultado.Sucesso = False
                    resultado.AddMensagem($"Informe a quantidade para o insumo {item.Insumo} - {item.DescricaoInsumo}.")
                ElseIf item.Quantidade > item.Saldo Then
                    resultado.Sucesso = False
                    resultado.AddMensagem($"Quantidade à ser aplicada não pode ser maior que a quantidade em estoque para o insumo {item.Insumo} - {item.DescricaoInsumo}.")
                End If

            Next

            ' A month that GerVolta reports as already closed blocks the request.
            If vapParametroObra.RealizouFechamento(GerVolta.TipoVolta.Mes, requisicao.CodigoEmpresa, requisicao.CodigoObra, requisicao.MesAplicacao, True) Then
                resultado.Sucesso = False
                resultado.AddMensagem($"Não é possível gerar requisição para o mês {Format(requisicao.MesAplicacao, "dd/MM/yyyy")}, pois o mesmo já está fechado!")
            End If

            Return resultado

#End Region

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Adds up the cost impact of each item that has stock in a process. When the total is
    ''' positive, it asks GerEstoque whether the work's cost limit allows it. Only works with
    ''' ControlaValorLimite_obr set are checked, and nothing is checked when no item has process
    ''' data.
    ''' </summary>
    Private Function ValidaLimiteDefinidoPorObra(empresa As Integer, _
                                                 obra As String, _
                                                 insumos As List(Of ItemRequisicaoEstoqueDTO), _
                                                 mesAplicacao As Date, _
                                                 usuario As String) As ResultadoExecucao

        Try

            Dim resultado As New ResultadoExecucao With {.Sucesso = True}
            Dim busEst As New GerEstoque
            Dim repObra As New Repositorio.Obras
            Dim valorTotalAplicacao As Double = 0.0
            Dim insumosProcesso As New List(Of ItemRequisicaoEstoqueDTO)

            ' VALIDAR O LIMITE DE CUSTO DESDE QUE A PROPRIEDADE CONTROLA LIMITE PARA OBRA ESTEJA MARCADO
            repObra.LoadByPrimaryKey(obra, CShort(empresa))

            If repObra.ControlaValorLimite_obr = True And _DadosComProcesso.Count <> 0 Then
                For Each item In insumos
                    ' Items with process data are those with a _DadosComProcesso entry. Dictionary
                    ' keys are unique, so the count is either 0 or 1.
                    If _DadosComProcesso.Where(Function(x) x.Key = item.NumeroItem).Count = 1 Then
                        insumosProcesso.Add(item)
                    End If
                Next
                ' Each item's impact uses the first process row loaded for it and the item's full
                ' requested quantity, even when that quantity is spread over several processes.
                valorTotalAplicacao = insumosProcesso.Sum(Function(x) busEst.CalcularImpactoCustoDaAplicacaoPorInsumo(empresa, obra, x.Insumo, _DadosComProcesso(x.NumeroItem).First.NumProc_Est, x.Quantidade, mesAplicacao))

                If valorTotalAplicacao > 0 Then
                    resultado = busEst.ValidarCustoDaObraPorAplicacaoMaterialDeQuantidade(empresa, obra, valorTotalAplicacao, usuario)
                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the stock row identified by stock number and company, with the columns that the
    ''' creation and message steps read. RowCount 0 means the row no longer exists, for example
    ''' after CriarRequisicoes deleted it at zero quantity.
    ''' </summary>
    Private Function RetornaEstoqueAplicado(numeroEstoque As Integer, empresa As Integer) As FEstoque

        Try

            Dim repAux As New FEstoque
            Dim strSql As Object

            strSql = String.Format(" SELECT DISTINCT Qtde_Est, NumProc_Est, Obra_Est, NumCot_Est, ValPrecoUnit_Est, Status_Est, Ins_Est, NumOC_est, ControlaEst_Est " & vbCrLf &
                                   "                                   FROM FEstoque " &
                                   " WHERE NumEst_est = {0} AND Empresa_est = {1}", numeroEstoque, empresa)

            repAux.LoadDefaultView(strSql)

            Return repAux

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fills _DadosEstoque and _DadosComProcesso from the stock available per process for each
    ''' item, sorts the lots, and sets each lot's QtdeAplic. Items with no available stock add
    ''' nothing.
    ''' </summary>
    Private Sub CarregarItensInsumosRequisicao(items As List(Of ItemRequisicaoEstoqueDTO), seApontaSI As Boolean)
        ' O insumo pode estar presente em até 3 processos distintos, e todos podem estar em 3 estoques distintos - cada processo com 1 estoque distinto

        Try

            Dim busEstoque As New GerEstoque
            Dim repEstoque As FEstoque, listaRes As List(Of InsumoEstoqueProcessoDTO)
            Dim busConfig As New GerConfiguracoesUAU

            listaRes = New List(Of InsumoEstoqueProcessoDTO)
            For Each item In items

                ' The key is passed as "company|work", input and unit are already wrapped in
                ' quotes, the item's decimal places follow, and the last filter is empty.
                repEstoque = busEstoque.CarregaEstoqueDisponivelPorProcesso($"{item.CodigoEmpresa}|{item.CodigoObra}", $"'{item.Insumo}'", item.CasaDecimal, $"'{item.Unidade}'", "")

                If Not repEstoque.RowCount = 0 Then
                    'Aqui, deve-se ao objeto convertido do repositório para DTO uma propriedade, que identifique o id do item da requisição   
                    'essa propriedade deve ficar populada e atrelada a um dicionátio que terá o item da requisição como chave
                    'caso venham mais itens do mesmo processo - adicionar mais entradas!!!!!
                    listaRes = repEstoque.GetToList(Of InsumoEstoqueProcessoDTO)
                    ' Each stock row becomes one lot tagged with the item's number, and the item's
                    ' rows are also kept under that number in _DadosComProcesso.
                    listaRes.ForEach(Sub(i) _DadosEstoque.Add(PreencheDadosRequisicaoEstoque(item, i)))
                    _DadosComProcesso.Add(item.NumeroItem, listaRes)
                End If

            Next

            If _DadosEstoque.Count > 0 Then

                ' Under PEPS, each input's lots are ordered by entry date, oldest first. Otherwise
                ' they are ordered by unit, then location (always 0 from
                ' PreencheDadosRequisicaoEstoque), then saldo ascending (dividing by 100 keeps the
                ' order), then process. This order decides which lots are consumed first below and
                ' which lot Find returns later.
                If _UtilizaPeps Then
                    _DadosEstoque = _DadosEstoque.OrderBy(Function(x) x.Insumo) _
                                            .ThenBy(Function(x) x.DataCadastroEnt) _
                                            .ToList()
                Else
                    _DadosEstoque = _DadosEstoque.OrderBy(Function(x) x.Insumo) _
                                            .ThenBy(Function(x) x.Unid) _
                                            .ThenBy(Function(x) x.LocArm) _
                                            .ThenBy(Function(x) x.Saldo / 100) _
                                            .ThenBy(Function(x) x.NumProc) _
                                            .ToList()
                End If

                ' definir continuamente a quantidade para aplicação com a quantidade de cada item da requisição
                Dim qtdeATratar As Decimal = 0.0
                ' Spreads each item's SaidaItem.Quantidade over the lots with the same input and
                ' unit. Matching ignores CodigoItem, so when two items share input and unit, each
                ' walks the other's lots too, and the later item's pass sets the final QtdeAplic.
                For Each itemAplicacao In items
                    qtdeATratar = itemAplicacao.SaidaItem.Quantidade

                    For Each modelo As Obras.DadosEstoqueRequisicao In _DadosEstoque
                        ' Quando creditados na tela de Criar Requisição para cada item da requisição, os "itens" dos processos por
                        ' ordem de entrada é sanado primeiro

                        If itemAplicacao.Insumo.Equals(modelo.Insumo) AndAlso itemAplicacao.Unidade.Equals(modelo.Unid) Then
                            ' In SI mode every matching lot is offered its whole saldo, passed
                            ' through TruncaN with the item's decimals; the actual split comes
                            ' from the SI links.
                            If seApontaSI = True Then
                                ' Se tratando de Aplicação por SI, a flag QtdeAplic já vinha configurada na tela de Criar Requisição
                                modelo.QtdeAplic = MetodosGerais.TruncaN(modelo.Saldo, itemAplicacao.CasaDecimal)
                            Else
                                ' qtde em tela, vs qtde do itemestoque
                                If qtdeATratar <= modelo.Saldo Then
                                    ' Direct mode fills the lots in order until the quantity is
                                    ' used up. A lot that can hold the remainder takes it
                                    ' untruncated; otherwise it takes its saldo through TruncaN
                                    ' and the rest moves on. Example: 7 over saldos 5 and 4 gives
                                    ' 5 and 2, and later lots get 0.
                                    modelo.QtdeAplic = qtdeATratar
                                Else
                                    modelo.QtdeAplic = MetodosGerais.TruncaN(modelo.Saldo, itemAplicacao.CasaDecimal)
                                End If

                                qtdeATratar = qtdeATratar - modelo.QtdeAplic
                            End If
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Maps one stock row to a lot. Identity and decimals come from the item; stock number, order,
    ''' process, quotation, CAP and entry date come from the row. Saldo is the row's Qtde_Est, but
    ''' PrecoUnit is the item's price, so Total is item price times stock saldo. QtdeAplic and
    ''' LocArm both start at 0.
    ''' </summary>
    Private Function PreencheDadosRequisicaoEstoque(item As ItemRequisicaoEstoqueDTO, info As InsumoEstoqueProcessoDTO) As Obras.DadosEstoqueRequisicao
        Dim dados As Obras.DadosEstoqueRequisicao

        Try
            dados = New Obras.DadosEstoqueRequisicao
            With dados
                .Empresa = item.CodigoEmpresa
                .Obra = item.CodigoObra
                .Insumo = item.Insumo
                .Unid = item.Unidade
                .DescrIns = item.DescricaoInsumo
                .Saldo = CDec(info.Qtde_Est)
                .QtdeAplic = 0
                .CAP = info.CapAplic_Ins
                .NumEst = info.NumEst_Est
                .NumOC = info.NumOC_Est
                .NumProc = info.NumProc_Est
                .CasaDecQtde = item.CasaDecimal
                .LocArm = 0
                .Cotacao = info.NumCot_Est
                .PrecoUnit = CDec(item.PrecoUnitario)
                .Total = .PrecoUnit * .Saldo
                ' Composite keys are joined with commas. ChaveSemLocArm is the key
                ' ExcluirLocalEstoqueApontamento matches; for example, input X1, unit KG, stock 40
                ' and process 7 give "X1,KG,40,7". Keys that include Saldo/100 write the decimal
                ' with the current culture's separator.
                .Chave = $"{.Insumo},{.Unid},{.NumEst},{.NumProc},{(.Saldo / 100)}"
                .ChaveSemLocArm = $"{.Insumo},{.Unid},{.NumEst},{.NumProc}"
                .ChaveInsUn = $"{.Insumo},{.Unid}"
                .ChaveInsUnQtde = $"{.Insumo},{.Unid},{.LocArm},{(.Saldo / 100)},{.NumProc}"
                .CodigoItem = item.NumeroItem
                .DataCadastroEnt = info.DataCad_Ent
            End With
        Catch ex As Exception
            Throw
        End Try

        Return dados
    End Function

    ''' <summary>
    ''' Closes a small gap between the SIs of a process input and the process item's quantity before
    ''' an application. This applies when the SIs, in process units, add up to less than the item's
    ''' quantity by under one unit. The shortfall is anticipated if needed, created as a complement
    ''' ItemProcSI in the latest SI month and turned into an SI, and percentages are updated. Any
    ''' other total leaves everything unchanged.
    ''' </summary>
    Private Sub VerificarSIsQtdeFechamQtdeItem(empresa As Integer, obra As String, processo As Integer, insumo As String, usuario As String)

        Try

            Dim listaItens As New List(Of ItemProcessoFechamentoDTO)
            Dim repAux As New ItemProcSI

            repAux.loadDefaultView(QuerySIsQtdeFechamQtdeItem(empresa, obra, processo, insumo))
            listaItens = repAux.GetToList(Of ItemProcessoFechamentoDTO)()

            If listaItens.Count = 0 Then
                Return
            End If

            ' SI quantities are converted to process units with FatorSIItem, which is 1 when no
            ' conversion exists.
            Dim totalSISItem As Double = (From si In listaItens Select MetodosGerais.Dbl(si.Qtde_itsi) * MetodosGerais.Dbl(si.FatorSIItem)).Sum

            ' Rows are ordered by month descending, so the first row is the latest SI month, and
            ' its keys and price receive the complement.
            Dim primeiroItem As ItemProcessoFechamentoDTO = listaItens.First
            Dim qtdeAntecipar As Double = 0.0

            ' Example: SIs totalling 9.6 with factor 1 against an item of 10 leave a gap of 0.4,
            ' which is handled. A total of 8.6 (gap 1.4), or a total of 10, does nothing.
            If totalSISItem > 0 AndAlso totalSISItem < primeiroItem.QtdeProc_item AndAlso Math.Abs(totalSISItem - primeiroItem.QtdeProc_item) < 1 Then
                ' Pendente Antecipação SI
                Dim busSi As New GerPlanejamento
                Dim autoSI As String = ""
                ' The gap is converted back to SI units by dividing by the factor; for example, a
                ' gap of 0.4 with factor 2 gives 0.2.
                qtdeAntecipar = MetodosGerais.Dbl(Math.Abs(totalSISItem - MetodosGerais.Dbl(primeiroItem.QtdeProc_item)) / primeiroItem.FatorSIItem)

                ' Anticipation runs only when VerificarPlPendente returns False for the same keys
                ' and quantity.
                If busSi.VerificarPlPendente(empresa, _
                                             obra, _
                                             primeiroItem.PLMes_itsi, _
                                             primeiroItem.Comp_itsi, _
                                             primeiroItem.InsumoPL_itsi, _
                                             primeiroItem.Item_Itsi, _
                                             primeiroItem.Contrato_itsi, _
                                             primeiroItem.Prod_itsi, _
                                             MetodosGerais.Dbl((Math.Abs(totalSISItem - MetodosGerais.Dbl(primeiroItem.QtdeProc_item))) / primeiroItem.FatorSIItem), _
                                             autoSI, _
                                             True) = False Then

                    UAUObras.AnteciparSiPend(empresa, _
                                             obra, _
                                             primeiroItem.InsumoPL_itsi, _
                                             primeiroItem.Comp_itsi, _
                                             primeiroItem.Item_Itsi, _
                                             primeiroItem.Contrato_itsi, _
                                             primeiroItem.Prod_itsi, _
                                             primeiroItem.PLMes_itsi, _
                                             primeiroItem.PLMes_itsi, _
                                             qtdeAntecipar, _
                                             1, _
                                             usuario)

                End If

                ' Criar ItemProcSI com complemento da Qtde
                Obras.MobileIntegration.Utilitarios.UAUObras.CriarItemProcSi(empresa, _
                                         obra, _
                                         processo, _
                                         primeiroItem.InsumoProc_itsi, _
                                         primeiroItem.Item_Itsi, _
                                         primeiroItem.Contrato_itsi, _
                                         primeiroItem.Prod_itsi, _
                                         primeiroItem.Comp_itsi, _
                                         primeiroItem.InsumoPL_itsi, _
                                         primeiroItem.PLMes_itsi, _
                                         MetodosGerais.Dbl(qtdeAntecipar), _
                                         primeiroItem.Preco_itsi, _
                                         1, _
                                         usuario, _
                                         True)

                ' The complement is then turned into an SI for the same keys, and the process's SI
                ' percentages are recalculated at the end.
                Obras.MobileIntegration.Utilitarios.UAUObras.SIPendGerarSI(empresa, _
                                       obra, _
                                       primeiroItem.InsumoPL_itsi, _
                                       primeiroItem.Comp_itsi, _
                                       primeiroItem.Item_itsi, _
                                       primeiroItem.PLMes_itsi, _
                                       primeiroItem.Contrato_itsi, _
                                       primeiroItem.Prod_itsi, _
                                       usuario)

                UAUObras.AtualizaPorcentItemProcSI(empresa, obra, processo, usuario)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rejects SI selections whose quantity per process and input rounds to zero at the process's
    ''' decimals, and lists every offending group in one message. It reads #sisaida, a SQL Server
    ''' local temporary table that exists only on the connection that created it. There is no Try
    ''' block, so errors propagate directly.
    ''' </summary>
    Public Function ValidaQtdeApontamentoSi(lngEmpresa As Integer, strObras As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim busEmpresa As New UAU.Comp.Empresa
        Dim repObra As New UAU.Repositorio.Obras
        Dim repAux As New Repositorio.FEstoque
        Dim rs As UAUADODB.Recordset
        Dim strSql As String
        Dim strMsg As String = ""
        Dim processo As Long
        Dim rsProc As UAUADODB.Recordset
        Dim nomeEmpresa As String = ""
        Dim nomeObra As String = ""

        resultado.Sucesso = True

        ' Groups #sisaida by process and stock input, keeping only rows with a positive applied
        ' quantity.
        strSql = " SELECT SUM(qtde_estaplic) qtde_estaplic, numproc_itsi, ins_est" & _
                 "    FROM #sisaida" & _
                 "   WHERE qtde_estaplic > 0 " & _
                 " Group by numproc_itsi, ins_est"

        rs = repAux.LoadSqlRecordset(strSql)

        Do Until rs.EOF

            Dim qtdCasasDec = UAUObras.RetornaQtdeCasasDecProcesso(lngEmpresa, strObras, rs("numproc_itsi").Value)

            ' Example: with 2 quantity decimals, a group totalling 0.003 formats to zero and is
            ' reported.
            If MetodosGerais.Dec(UAUObras.FormatarQtdeValor(rs("qtde_estaplic").Value, qtdCasasDec.Quantidade)) = 0 Then

                strSql = " SELECT #sisaida.*" &
                         "        ,InsumoGeralEst.descr_ins as Descr_insEst" &
                         "        ,InsumoGeralPl.descr_ins as Descr_insPl" &
                         "    FROM #sisaida" &
                         "   INNER JOIN InsumosGeral AS InsumoGeralEst" &
                         "      ON #sisaida.ins_est = InsumoGeralEst.Cod_ins" &
                         "   INNER JOIN InsumosGeral AS InsumoGeralPl" &
                         "      ON #sisaida.Cod_ins = InsumoGeralPl.Cod_ins" &
                         "   WHERE #sisaida.ins_est = '" & rs("ins_est").Value & "' " &
                         "    AND #sisaida.numproc_itsi = " & rs("numproc_itsi").Value &
                         "    AND #sisaida.qtde_estaplic > 0 "

                ' Lists every row of the offending group with the descriptions of both the stock
                ' input and the PL input.
                rsProc = repAux.LoadSqlRecordset(strSql)

                processo = rs("numproc_itsi").Value

                Do While rsProc.EOF = False

                    ' The explanatory header is written once per group: processo holds the group's
                    ' number for the first row and is then set to 0.
                    If processo <> 0 Then
                        strMsg = strMsg & "Não será possivel realizar à aplicação do material abaixo, pois a soma da quantidade à ser aplicada para as Sis selecionadas do processo <" & rs("numproc_itsi").Value & "> " &
                        "resulta em uma aplicação zerada após o arredondamento para o número de casas decimais do processo." & vbCrLf
                    End If

                    ' nomeEmpresa and nomeObra are empty, so these lines show only the codes.
                    strMsg = strMsg & vbCrLf &
                                      "Empresa: " & CStr(lngEmpresa) & " - " & nomeEmpresa & vbCrLf &
                                      "Obra: " & strObras & " - " & nomeObra & vbCrLf &
                                      "Processo: " & rsProc("numproc_itsi").Value & vbCrLf &
                                      "Insumo estoque: " & rsProc("ins_est").Value & " - " & rsProc("Descr_insEst").Value & vbCrLf &
                                      "Insumo PL: " & rsProc("Cod_ins").Value & " - " & rsProc("Descr_insPl").Value & vbCrLf &
                                      "Quantidade à ser aplicada : " & rsProc("qtde_estaplic").Value & vbCrLf

                    processo = 0

                    rsProc.MoveNext()

                Loop

            End If

            rs.MoveNext()

        Loop

        If strMsg <> "" Then
            resultado.Sucesso = False
            resultado.AddMensagem(strMsg)
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Removes an applied quantity from the storage locations of the in-memory lots. It consumes,
    ''' in list order, the lots whose key matches input, unit, stock number and process with
    ''' location "0". Example: applying 6 over matching lots with saldo 4 and 5 removes 4, then 2.
    ''' Saldo in memory is not reduced, so a later call sees the original amounts.
    ''' </summary>
    Private Sub ExcluirLocalEstoqueApontamento(strInsumo As String, strUnidade As String, _
                                               lngNumEst As Long, lngProcesso As Long, lngEmpresa As Long, strObra As String, intQtdeDec As Integer, dblQtdeAplicada As Double)

        Try

            Dim strInsLoc As String
            Dim dblQtdeAplic As Double
            Dim dblQtdeTemp As Double

            dblQtdeTemp = dblQtdeAplicada
            strInsLoc = strInsumo & "," & strUnidade & "," & lngNumEst & "," & lngProcesso

            For Each localinseStoque In _DadosEstoque

                ' LocArm is compared with "0". PreencheDadosRequisicaoEstoque always sets it to 0,
                ' so every lot with the key matches.
                If localinseStoque.ChaveSemLocArm = strInsLoc And localinseStoque.LocArm = "0" Then
                    If MetodosGerais.Dec(localinseStoque.Saldo) >= dblQtdeTemp Then
                        dblQtdeAplic = dblQtdeTemp
                        dblQtdeTemp = 0
                    Else
                        dblQtdeAplic = MetodosGerais.Dbl(localinseStoque.Saldo)
                        dblQtdeTemp = dblQtdeTemp - MetodosGerais.Dbl(localinseStoque.Saldo)
                    End If

                    ' Location rows change only for a positive share, and the location totals are
                    ' refreshed right after each removal.
                    If dblQtdeAplic > 0 Then
                        UAUAlmox.ExcluirLocalInsEstoque(lngEmpresa, strObra, strInsumo, strUnidade, localinseStoque.LocArm, lngNumEst, True, intQtdeDec, MetodosGerais.Dbl(dblQtdeAplic))
                        UAUAlmox.AtualizarLocalInsumo(lngEmpresa, strObra, strInsumo, localinseStoque.LocArm, strUnidade)
                    End If

                    If dblQtdeTemp = 0 Then
                        Exit For
                    End If

                End If

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Lists the SIs still open for an input's stock at the given locations and category, with
    ''' paging when page is above 0. The rows are mapped to InsumoMesDTO by
    ''' ItensCotServ_temp.ToList.
    ''' </summary>
    Public Function RetornaSIsEstoque(empresa As Integer, obra As String, insumo As String, saldo As Decimal, unidade As String, categoria As String, locais As String, Optional casasDecimais As Integer = 0, Optional textoPesquisa As String = "", Optional page As Integer = 0, Optional pageSize As Integer = 0) As List(Of InsumoMesDTO)
        Dim temp As New ItensCotServ_temp
        Dim strSql As String
        Dim lista As List(Of InsumoMesDTO)

        Try

            ' seSelecionarProc is passed as True, so the base query has the grouped columns that
            ' the paging wrapper reads.
            strSql = EstoqueAplicarSI(empresa, obra, insumo, saldo, unidade, categoria, locais, True, casasDecimais, page, pageSize)

            lista = temp.ToList(Of InsumoMesDTO)(strSql)

            Return lista

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the SI links saved for the requisition and returns them sorted by requisition item
    ''' number.
    ''' </summary>
    Private Function BuscarListaVinculosSIPorRequisicao(numeroRequisicao As Integer) _
            As List(Of VinculoEstoqueSIMobInfo)
        Dim principalAux As New VinculoEstoqueSIMob
        Dim listagemAux As List(Of VinculoEstoqueSIMobInfo)

        Try

            listagemAux = principalAux.RetornaListagemVinculoSiPorRequisicao(numeroRequisicao)

            Return listagemAux.OrderBy(Function(x) x.NumItemReq_reitensSi).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function EstoqueAplicarSI(empresa As Long, obra As String, insumo As String, saldo As Decimal, unidade As String, categoria As String, locais As String, Optional seSelecionarProc As Boolean = False, Optional casasDecimais As Integer = 0, Optional page As Integer = 0, Optional pageSize As Integer = 0) As String
        Try

            Dim strSql As String
            strSql = EstoqueAplicarSIQuery(obra, empresa, insumo, saldo, unidade, categoria, locais, seSelecionarProc, casasDecimais)

            If page > 0 Then

                ' The wrapper renames columns to the InsumoMesDTO names and joins the category
                ' description. It numbers rows by description and then code, and TotalPage carries
                ' the full row count before paging.
                strSql = String.Format(vbCrLf &
                        "                        DECLARE @page AS INT" & vbCrLf &
                        "                        SET @page = {0} " & vbCrLf &
                        "                        SELECT * FROM (" & vbCrLf &
                        "                            SELECT cod_ins        AS Insumo," & vbCrLf &
                        "                                   descr_ins      AS Descricao," & vbCrLf &
                        "                                   comp_itsi      AS Servico," & vbCrLf &
                        "                                   descr_comp     AS DescricaoServico," & vbCrLf &
                        "                                   item_itsi      AS Item," & vbCrLf &
                        "                                   contrato_itsi  AS Contrato," & vbCrLf &
                        "                                   prod_itsi      AS Produto," & vbCrLf &
                        "                                   PLMes_itsi     AS MesReferencia," & vbCrLf &
                        "                                   descricao_ppl  AS DescricaoProduto," & vbCrLf &
                        "                                   ins_est" & vbTab & vbTab & "  AS InsumoEstoque," & vbCrLf &
                        "                                   unidProc_item  AS Unidade," & vbCrLf &
                        "                                   G1G2_ins       AS Tipo," & vbCrLf &
                        "                                   qtde_estsaldo  AS Saldo," & vbCrLf &
                        "                                   Codigo_cger    AS CategoriaInsumo," & vbCrLf &
                        "                                   Desc_cger      AS DescricaoCategoria, Preco" & vbTab & vbTab & vbTab & "   AS Preco," & vbCrLf &
                        "                                   ROW_NUMBER() OVER(ORDER BY Descr_ins, cod_ins ASC) AS RowN," & vbCrLf &
                        "                                   COUNT(*) OVER()     AS TotalPage" & vbCrLf &
                        "                                FROM   (" & vbCrLf &
                        "                                {1}  " & vbCrLf &
                        "                            ) AS TabSI" & vbCrLf &
                        "                            LEFT  JOIN CategoriasDeInsumo" & vbCrLf &
                        "                                    ON  Codigo_cger = CatIns_ins" & vbCrLf &
                        "                        ) AS TabAux   " & vbCrLf &
                        "                        WHERE TabAux.RowN >= 1+{2}*@page AND TabAux.RowN <= {3}+{4}*@page", page - 1, strSql, pageSize, pageSize, pageSize)
            End If

            Return strSql

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the query of remaining SI quantity per SI for an input's stock in a work. It can add
    ''' process and stock columns and filter by location, category, decimal places and one SI's
    ''' keys.
    ''' </summary>
    Private Function EstoqueAplicarSIQuery(strObraItem As String, lngEmp As Long, strItemEst As String, decSaldoItem As Decimal, strUnidade As String, strCategoria As String, locais As String, Optional blnSelecionarProc As Boolean = False, Optional intCasasDecimais As Integer = 0, Optional strInsumoPL As String = "", Optional strItemPl As String = "", Optional strCompPl As String = "", Optional lngContPl As Integer = 0, Optional lngProdPl As Integer = 0) As String
        Dim strSql As String
        Dim rsLocEst As New Repositorio.FEstoque
        Dim strLocal As String

        ' Apostrophes are doubled in work, input and unit, and Nothing becomes an empty string.
        strObraItem = If(strObraItem, "").Replace("'", "''")
        strItemEst = If(strItemEst, "").Replace("'", "''")
        strUnidade = If(strUnidade, "").Replace("'", "''")

        ' First finds the storage locations holding this input and unit in processes with the
        ' given quantity decimals, restricted to locais when given. This decimal filter applies
        ' even for 0.
        strSql = "SELECT codlocarm_locest" &
        "   FROM FEstoque " &
        " INNER JOIN LocalInsEstoque" &
        "          ON  LocalInsEstoque.Empresa_LocEst = FEstoque.Empresa_est" &
        "         AND LocalInsEstoque.NumEst_LocEst = FEstoque.numest_est" &
        "  INNER JOIN LocalArmazenamento" &
        "          ON  LocalInsEstoque.codlocarm_locest = LocalArmazenamento.Cod_LocArm" &
        "  INNER JOIN DadosProcParam" &
        "          ON  FEstoque.Empresa_est = DadosProcParam.Empresa_ProcPar" &
        "         AND FEstoque.Obra_Est = DadosProcParam.Obra_ProcPar" &
        "         AND FEstoque.NumProc_Est = DadosProcParam.NumProc_ProcPar" &
        "  WHERE Empresa_est = " + CStr(lngEmp) &
        "   AND Obra_Est = '" + strObraItem + "' " &
        "   AND Ins_Est = '" + strItemEst + "' " &
        "   AND LocalInsEstoque.CodUn_LocEst = '" + strUnidade + "' " &
        "   AND CasaDecQtde_ProcPar = " & intCasasDecimais

        If locais <> "" Then
            strSql = strSql & "       AND codlocarm_locest IN (" & locais & ")"
        End If

        rsLocEst.LoadDefaultView(strSql)

        strLocal = ""
        Do Until rsLocEst.DefaultView.EOF
            ' Builds a quoted, comma-separated list such as 'A1', 'B2'. If no location is found,
            ' the raw locais text is used instead.
            strLocal = strLocal & IIf(strLocal <> "", ", ", "") & "'" & rsLocEst.GetColumn("codlocarm_locest") & "'"
            rsLocEst.MoveNext()
        Loop

        If strLocal = "" Then
            strLocal = locais
        End If

        ' Takes the consumption per SI from SiSaida: the summed quantity, and the summed price
        ' plus the summed rounding difference. The difference is rounded to two decimals when
        ' negative and truncated (ROUND with a nonzero third argument) when positive. Example:
        ' price 100 with difference -0.0079 gives 99.99, and with 0.0079 gives 100.00.
        Dim strSiSaidaIns = "                     SELECT Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai" &
                          "                           ,Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai, SUM(Qtde_sisai) AS Qtde_sisai, SUM(Preco_sisai) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END AS Preco_sisai" &
                          "                     FROM SiSaida" &
                          "                     WHERE Obra_sisai = '" + strObraItem + "'" &
                          "                         AND Empresa_sisai = " + CStr(lngEmp) &
                          "                         AND InsumoProc_sisai = '" + strItemEst + "'" &
                          "                     GROUP BY Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai, " &
                          "                           Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai"

        ' At the outer level, remaining quantity is summed; the price is the sum of SI prices for
        ' G1G2 2 and the highest SI price otherwise.
        strSql = "SELECT Empresa_est, Obra_Est, G1G2_ins, cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, PLMes_itsi, descricao_ppl, ins_est, unidProc_item, SUM(qtde_estsaldo) AS qtde_estsaldo, CatIns_ins, (CASE WHEN G1G2_ins = 2 THEN SUM(Preco_si) ELSE MAX(Preco_si) END) AS Preco FROM ( "

        ' Remaining quantity per SI. For G1G2 1 it is SI quantity minus consumed, divided by the
        ' conversion factor; e.g. 10 minus 4 with factor 2 gives 3. Otherwise, when the remaining
        ' price rounds above 0.00, that price is converted to quantity at the process unit price
        ' (Total_Item / qtdeproc_item). Dividing by TotalSIItem and then multiplying by the CASE,
        ' which yields TotalSIItem in both branches, returns that quantity. Example: remaining 50
        ' at unit price 10 gives 5. A remaining price of 0.00 or less leaves NULL.
        strSql = strSql &
        " SELECT Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo Inexistente') AS Descr_Ins, " &
                 "ItemProcSI.comp_itsi, descr_comp," &
                 "        ItemProcSI.item_itsi, ItemProcSI.contrato_itsi, ItemProcSI.prod_itsi, ItemProcSI.PLMes_itsi, COALESCE(descricao_ppl, 'Indireto') descricao_ppl," &
                 "Festoque.ins_est, Itens_Proc.unidproc_item,  " &
                 "cast( " & _
                 "       Case Insumos.G1G2_ins" &
                 "            WHEN 1 THEN (Qtde_itsi - (COALESCE(Qtde_sisai,0))) / COALESCE(Fator_cu, 1)" &
                 "            ELSE CASE WHEN ROUND(ItemProcSi.Preco_itsi - COALESCE(SiSaida.Preco_sisai,0),2) > 0 THEN CAST((" &
                 "                     CAST((" &
                 "                         cast((cast(ItemProcSi.Preco_itsi AS NUMERIC(30, 18))  / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))   )  AS NUMERIC(30, 18))) AS NUMERIC(30, 18))" &
                 "                         - CAST(/*sum*/(COALESCE(cast(SiSaida.Preco_sisai AS NUMERIC(30, 18)) / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))  ) AS NUMERIC(30, 18)), 0)) AS NUMERIC(30, 18))" &
                 "                     ) AS NUMERIC(30, 18)) / cast((tabSiItem.TotalSIItem) AS NUMERIC(30, 18))" &
                 "                 ) AS NUMERIC(30, 18)) *  (case when " + Str(decSaldoItem) + " <> totalsiitem THEN totalsiitem ELSE " + Str(decSaldoItem) + " END)" &
                 "       End End    AS NUMERIC(30, 18))qtde_estsaldo, FEstoque.Empresa_est, FEstoque.Obra_Est, insumos.CatIns_ins, ItemProcSi.Preco_itsi AS Preco_si, Insumos.G1G2_ins "

        ' Adds process and stock number to each inner row; only in this mode is the outer query
        ' filtered and grouped at the end.
        If blnSelecionarProc Then
            strSql = strSql &
            " , ItemProcSi.numproc_itsi, COALESCE(numest_est, 0) numest_est"
        End If

        strSql = strSql &
            "  From FEstoque" &
            "          INNER JOIN ItemProcSi" &
            "               ON  ItemProcSI.Empresa_itsi = FEstoque.Empresa_est" &
            "               AND ItemProcSI.Obra_itsi = FEstoque.Obra_Est" &
            "               AND ItemProcSI.numproc_itsi = FEstoque.NumProc_Est" &
            "               AND ItemProcSI.InsumoProc_itsi = FEstoque.Ins_Est "

        strSql = strSql &
            "         INNER JOIN Itens_Proc" &
            "             ON Itens_Proc.Empresa_item = ItemProcSi.Empresa_itsi" &
            "             AND Itens_Proc.NumProc_Item = ItemProcSi.numproc_itsi" &
            "             AND Itens_Proc.ObraProc_Item = ItemProcSi.Obra_itsi" &
            "             AND Itens_Proc.CodInsProc_Item = ItemProcSi.InsumoProc_itsi "

        strSql = strSql & _
            "         INNER JOIN Insumos " & _
            "            ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi" & _
            "            AND Insumos.Obra_ins = ItemProcSI.Obra_itsi" & _
            "            AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi "

        strSql = strSql & _
            "         INNER JOIN Composicoes" & _
            "            ON ItemProcSi.comp_itsi = composicoes.Cod_comp "

        strSql = strSql &
            "         LEFT JOIN PlanProd" &
            "            ON PlanProd.Empresa_ppl = itemprocsi.Empresa_itsi" &
            "            AND planprod.Obra_ppl = itemprocsi.Obra_itsi" &
            "            AND planprod.Prod_ppl = itemprocsi.prod_itsi" &
            "            AND planprod.Contrato_ppl = itemprocsi.contrato_itsi "

        ' SIs without exits find no consumption row and count as fully open through COALESCE.
        strSql = strSql &
            "         LEFT JOIN (" & strSiSaidaIns & ") AS SiSaida" &
          "           ON SiSaida.Empresa_sisai = ItemProcSi.Empresa_itsi" &
          "            AND SiSaida.Obra_sisai = ItemProcSi.Obra_itsi" &
          "             AND SiSaida.NumProc_sisai = ItemProcSi.numproc_itsi" &
          "             AND SiSaida.InsumoProc_sisai = ItemProcSi.InsumoProc_itsi" &
          "              AND SiSaida.Item_sisai = ItemProcSi.item_itsi" &
          "              AND SiSaida.Prod_sisai = ItemProcSi.prod_itsi" &
          "              AND SiSaida.Contrato_sisai = ItemProcSi.contrato_itsi" &
          "              AND SiSaida.Comp_sisai = ItemProcSi.comp_itsi" &
          "              AND SiSaida.InsumoPL_sisai = ItemProcSi.InsumoPL_itsi" &
          "              AND SiSaida.PLMes_sisai = ItemProcSi.PLMes_itsi "

        strSql = strSql &
        "         INNER JOIN DadosProcParam" &
        "            ON  Empresa_ProcPar = Empresa_itsi" &
        "            AND Obra_ProcPar = Obra_itsi" &
        "           AND NumProc_ProcPar = numproc_itsi "

        ' Without a conversion row Fator_cu is NULL, and the quantity is divided by 1.
        strSql = strSql &
        "         LEFT JOIN ConversaoUnid ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu" &
        "            AND Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu "

        ' Keeps only stock rows with this input and unit at the listed locations. DISTINCT keeps
        ' one row per unit, company, stock number and input, even when the stock sits in several
        ' locations.
        If strLocal <> "" Then
            strSql = strSql & "INNER JOIN (SELECT DISTINCT lie.CodUn_LocEst,lie.Empresa_LocEst, NumEst_LocEst, CodIns_LocEst" & _
                              "               FROM LocalInsEstoque AS lie" & _
                              "              WHERE codlocarm_locest IN (" + strLocal + ")" & _
                              "            ) AS LocalInsEstoque" & _
                              "            ON LocalInsEstoque.Empresa_LocEst = FEstoque.Empresa_est" & _
                              "               AND LocalInsEstoque.NumEst_LocEst = FEstoque.numest_est" & _
                              "                AND LocalInsEstoque.CodIns_LocEst = FEstoque.Ins_Est" & _
                              "                   AND LocalInsEstoque.CodUn_LocEst = Itens_Proc.UnidProc_item "
        End If

        ' Filters by the category of the PL input, with strCategoria placed between the quotes of
        ' the IN list.
        If strCategoria <> "" Then
            strSql = strSql +
                "   INNER JOIN InsumosGeral ON  itemprocsi.InsumoPL_itsi = InsumosGeral.Cod_ins AND InsumosGeral.Categ_ins IN ('" & strCategoria & "')"
        End If

        ' tabSiItem sums the remaining SI quantity at process unit price (subtotal_item /
        ' qtdeproc_item here) per company, work, unit and input. It covers stock with Status_est 0
        ' and months not closed in Volta, and gives the TotalSIItem used in the per-SI quantity.
        strSql = strSql &
        "         INNER JOIN" &
        "             (SELECT sum(IPS.Preco_itsi / (IPROC.subtotal_item / IPROC.qtdeproc_item  )  - COALESCE(Preco_sisai / (IPROC.subtotal_item / IPROC.qtdeproc_item ), 0))  AS TotalSIItem," &
        "                    IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi" &
                 "            FROM ItemProcSI AS IPS" &
                 "                    LEFT JOIN (" & strSiSaidaIns & ") AS SAI " &
                 "                    ON SAI.Empresa_sisai = IPS.Empresa_itsi " &
                 "                     AND SAI.Obra_sisai = IPS.Obra_itsi " &
                 "                     AND SAI.NumProc_sisai = IPS.numproc_itsi " &
                 "                     AND SAI.InsumoProc_sisai = IPS.InsumoProc_itsi " &
                 "                     AND SAI.Item_sisai = IPS.item_itsi " &
                 "                     AND SAI.Prod_sisai = IPS.prod_itsi " &
                 "                     AND SAI.Contrato_sisai = IPS.contrato_itsi " &
                 "                     AND SAI.Comp_sisai = IPS.comp_itsi " &
                 "                     AND SAI.InsumoPL_sisai = IPS.InsumoPL_itsi " &
                 "                     AND SAI.PLMes_sisai = IPS.PLMes_itsi " &
                 "                   INNER JOIN Itens_Proc AS IPROC " &
                 "                     ON  IPROC.Empresa_item = IPS.Empresa_itsi " &
                 "                     AND IPROC.NumProc_Item = IPS.numproc_itsi " &
                 "                     AND IPROC.ObraProc_Item = IPS.Obra_itsi " &
                 "                     AND IPROC.CodInsProc_Item = IPS.InsumoProc_itsi " &
                 "                   INNER JOIN FEstoque AS FEST " &
                 "                     ON  IPS.Empresa_itsi = FEST.Empresa_est " &
                 "                     AND IPS.Obra_itsi = FEST.Obra_Est " &
                 "                     AND IPS.numproc_itsi = FEST.NumProc_Est " &
                 "                     AND IPS.InsumoProc_itsi = FEST.Ins_Est " &
                 "                   INNER JOIN DadosProcParam DDP" &
                 "                     ON  DDP.Empresa_ProcPar = IPS.Empresa_itsi" &
                 "                     AND DDP.Obra_ProcPar = IPS.Obra_itsi" &
                 "                     AND DDP.NumProc_ProcPar = IPS.numproc_itsi "

        ' The decimal filter is added only for a positive value, both in this subquery and in the
        ' main query, unlike the location lookup.
        If intCasasDecimais > 0 Then
            strSql = strSql &
                     "                     AND ddp.CasaDecQtde_ProcPar = " + CStr(intCasasDecimais)
        End If

        If strCategoria <> "" Then
            strSql = strSql + "   LEFT JOIN InsumosGeral as INSG ON  IPS.InsumoPL_itsi = INSG.Cod_ins AND INSG.Categ_ins IN ('" & strCategoria & "')"
        End If

        strSql = strSql &
                 "                     Where Status_est = 0 " &
                 "                     AND NOT EXISTS ( " &
                 "                         SELECT * " &
                 "                         From Volta" &
                 "                         Where Empresa_vo = FEST.Empresa_est" &
                 "                                AND Obra_vo = FEST.Obra_est" &
                 "                                AND Mes_vo = IPS.PLMes_itsi" &
                 "                                AND Status_vo = 1) "
        strSql = strSql &
                 "                   GROUP BY IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi" &
                 "    ) tabSiItem" &
                 "            ON tabSiItem.Empresa_itsi = ItemProcSI.Empresa_itsi" &
                 "            AND tabSiItem.Obra_itsi = ItemProcSI.Obra_itsi" &
                 "            AND tabSiItem.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi" &
                 "            AND tabSiItem.UnidProc_item = Itens_Proc.UnidProc_item "

        ' Main filter: open stock, a positive TotalSIItem for G1G2 2 rows, SI months not closed
        ' (Status_vo = 1 in Volta), and the requested work, company, input and unit.
        strSql = strSql & _
                "  Where Status_est = 0 AND (case when Insumos.G1G2_Ins  = 2 then TotalSIItem ELSE 1  END )> 0 " &
                "  AND NOT EXISTS ( " &
                "                   SELECT *" &
                "                    From  Volta" &
                "                    Where Empresa_vo = FEstoque.Empresa_est" &
                "                    AND   Obra_vo = FEstoque.Obra_est" &
                "                    AND   Mes_vo = ItemProcSi.PLMes_itsi" &
                "                    AND   Status_vo = 1)" &
                "   AND FEstoque.Obra_est = '" + strObraItem + "'" &
                "  AND FEstoque.Empresa_est = " + CStr(lngEmp) &
                "  AND ItemProcSi.InsumoProc_itsi = '" + strItemEst + "'" &
                "  AND Itens_Proc.unidproc_item = '" + strUnidade & "'"

        If intCasasDecimais > 0 Then
            strSql = strSql &
                     "  AND DadosProcParam.CasaDecQtde_ProcPar = " + CStr(intCasasDecimais)
        End If

        ' A non-empty strInsumoPL narrows the result to one SI, with PL input, item, product,
        ' contract and service all becoming conditions.
        If strInsumoPL <> "" Then
            strSql = strSql &
                     "  AND  ItemProcSi.InsumoPL_itsi = '" & strInsumoPL & "'"

            strSql = strSql &
                     "  AND ItemProcSi.item_itsi = '" & strItemPl & "'"

            strSql = strSql &
                     "  AND ItemProcSi.Prod_itsi= " & lngProdPl

            strSql = strSql &
                     "  AND ItemProcSi.contrato_itsi = " & lngContPl

            strSql = strSql &
                     "  AND ItemProcSi.comp_itsi = '" & strCompPl & "'"
        End If

        strSql = strSql & "/* GROUP BY Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo InexistEste'),  ItemProcSi.comp_itsi, descr_comp," +
                          "ItemProcSi.item_itsi, ItemProcSi.contrato_itsi, ItemProcSi.prod_itsi, descricao_ppl , FEstoque.ins_est, Itens_Proc.unidproc_item , g1g2_ins, TotalSIItem, ValUnitProc_Item,Fator_cu " +
                          " ,qtde_itsi, preco_itsi, subtotal_item, qtdeproc_item */"

        If blnSelecionarProc Then
            strSql &= "/* , ItemProcSi.numproc_itsi, COALESCE(numest_est, 0) */ "
        End If

        strSql = strSql & " ) as TAB"

        ' Drops rows at or below 0.000001, or NULL, and regroups per SI without the process
        ' columns.
        If blnSelecionarProc Then
            strSql = strSql & " where qtde_estsaldo > 0.000001 "
            strSql = strSql & " GROUP BY cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, PLMes_itsi, descricao_ppl, ins_est, unidProc_item, Empresa_est, Obra_Est, CatIns_ins, G1G2_ins "
        End If

        ' The result is assigned to the function name, which VB returns implicitly.
        EstoqueAplicarSIQuery = strSql

    End Function

    ''' <summary>
    ''' Computes the same SI balance as EstoqueAplicarSIQuery, but always broken down by process and
    ''' stock number and with each lot's latest entry date. It has no location or category filters
    ''' and ends with an ORDER BY, the order in which MontaListarVinculosApontaSiPorProcesso
    ''' consumes the rows.
    ''' </summary>
    Private Function EstoqueAplicarSIProcessos(strObraItem As String, lngEmp As Long, strItemEst As String, decSaldoItem As Decimal, strUnidade As String, intCasasDecimais As Integer, strInsumoPL As String, strItemPl As String, strCompPl As String, lngContPl As Integer, lngProdPl As Integer, processos As String) As String
        Dim strSql As String

        Dim strSiSaidaIns = "                     SELECT Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai" &
                          "                           ,Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai, SUM(Qtde_sisai) AS Qtde_sisai, SUM(Preco_sisai) + CASE WHEN SUM(ValDiferenca_sisai) < 0 THEN ROUND(SUM(ValDiferenca_sisai),2) ELSE ROUND(SUM(ValDiferenca_sisai),2,1) END AS Preco_sisai" &
                          "                     FROM SiSaida" &
                          "                     WHERE Obra_sisai = '" + strObraItem + "'" &
                          "                         AND Empresa_sisai = " + CStr(lngEmp) &
                          "                         AND InsumoProc_sisai = '" + strItemEst + "'" &
                          "                     GROUP BY Empresa_sisai, Obra_sisai, NumProc_sisai, InsumoProc_sisai, Item_sisai, Prod_sisai, " &
                          "                           Contrato_sisai, Comp_sisai, InsumoPL_sisai, PLMes_sisai"

        strSql = "SELECT cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, descricao_ppl, ins_est, unidProc_item, numproc_itsi, numest_est, SUM(qtde_estsaldo) AS qtde_estsaldo FROM ( "

        strSql = strSql &
        " SELECT Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo Inexistente') AS Descr_Ins, " &
                 "ItemProcSI.comp_itsi, descr_comp," &
                 "        ItemProcSI.item_itsi, ItemProcSI.contrato_itsi, ItemProcSI.prod_itsi, ItemProcSI.PLMes_itsi, COALESCE(descricao_ppl, 'Indireto') descricao_ppl," &
                 "Festoque.ins_est, Itens_Proc.unidproc_item,  " &
                 "cast( " & _
                 "       Case Insumos.G1G2_ins" &
                 "            WHEN 1 THEN (Qtde_itsi - (COALESCE(Qtde_sisai,0))) / COALESCE(Fator_cu, 1)" &
                 "            ELSE CASE WHEN ROUND(ItemProcSi.Preco_itsi - COALESCE(SiSaida.Preco_sisai,0),2) > 0 THEN CAST((" &
                 "                     CAST((" &
                 "                         cast((cast(ItemProcSi.Preco_itsi AS NUMERIC(30, 18))  / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))   )  AS NUMERIC(30, 18))) AS NUMERIC(30, 18))" &
                 "                         - CAST(/*sum*/(COALESCE(cast(SiSaida.Preco_sisai AS NUMERIC(30, 18)) / CAST((cast(Itens_Proc.Total_Item AS NUMERIC(30, 18)) / cast(Itens_Proc.qtdeproc_item AS NUMERIC(30, 18))  ) AS NUMERIC(30, 18)), 0)) AS NUMERIC(30, 18))" &
                 "                     ) AS NUMERIC(30, 18)) / cast((tabSiItem.TotalSIItem) AS NUMERIC(30, 18))" &
                 "                 ) AS NUMERIC(30, 18)) *  (case when " + Str(decSaldoItem) + " <> totalsiitem THEN totalsiitem ELSE " + Str(decSaldoItem) + " END)" &
                 "       End End    AS NUMERIC(30, 18))qtde_estsaldo, FEstoque.Empresa_est, FEstoque.Obra_Est, insumos.CatIns_ins, ItemProcSi.Preco_itsi AS Preco_si, Insumos.G1G2_ins "

        ' Process, stock number and entry date are selected and grouped on, so each result row is
        ' one lot.
        strSql = strSql &
            " , ItemProcSi.numproc_itsi, COALESCE(numest_est, 0) numest_est, DataCad_ent "

        strSql = strSql &
            "  From FEstoque" &
            "          INNER JOIN ItemProcSi" &
            "               ON  ItemProcSI.Empresa_itsi = FEstoque.Empresa_est" &
            "               AND ItemProcSI.Obra_itsi = FEstoque.Obra_Est" &
            "               AND ItemProcSI.numproc_itsi = FEstoque.NumProc_Est" &
            "               AND ItemProcSI.InsumoProc_itsi = FEstoque.Ins_Est "

        strSql = strSql &
            "         INNER JOIN Itens_Proc" &
            "             ON Itens_Proc.Empresa_item = ItemProcSi.Empresa_itsi" &
            "             AND Itens_Proc.NumProc_Item = ItemProcSi.numproc_itsi" &
            "             AND Itens_Proc.ObraProc_Item = ItemProcSi.Obra_itsi" &
            "             AND Itens_Proc.CodInsProc_Item = ItemProcSi.InsumoProc_itsi "

        strSql = strSql & _
            "         INNER JOIN Insumos " & _
            "            ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi" & _
            "            AND Insumos.Obra_ins = ItemProcSI.Obra_itsi" & _
            "            AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi "

        strSql = strSql & _
            "         INNER JOIN Composicoes" & _
            "            ON ItemProcSi.comp_itsi = composicoes.Cod_comp "

        strSql = strSql &
            "         LEFT JOIN PlanProd" &
            "            ON PlanProd.Empresa_ppl = itemprocsi.Empresa_itsi" &
            "            AND planprod.Obra_ppl = itemprocsi.Obra_itsi" &
            "            AND planprod.Prod_ppl = itemprocsi.prod_itsi" &
            "            AND planprod.Contrato_ppl = itemprocsi.contrato_itsi "

        strSql = strSql &
            "         LEFT JOIN (" & strSiSaidaIns & ") AS SiSaida" &
          "           ON SiSaida.Empresa_sisai = ItemProcSi.Empresa_itsi" &
          "            AND SiSaida.Obra_sisai = ItemProcSi.Obra_itsi" &
          "             AND SiSaida.NumProc_sisai = ItemProcSi.numproc_itsi" &
          "             AND SiSaida.InsumoProc_sisai = ItemProcSi.InsumoProc_itsi" &
          "              AND SiSaida.Item_sisai = ItemProcSi.item_itsi" &
          "              AND SiSaida.Prod_sisai = ItemProcSi.prod_itsi" &
          "              AND SiSaida.Contrato_sisai = ItemProcSi.contrato_itsi" &
          "              AND SiSaida.Comp_sisai = ItemProcSi.comp_itsi" &
          "              AND SiSaida.InsumoPL_sisai = ItemProcSi.InsumoPL_itsi" &
          "              AND SiSaida.PLMes_sisai = ItemProcSi.PLMes_itsi "

        strSql = strSql &
        "         INNER JOIN DadosProcParam" &
        "            ON  Empresa_ProcPar = Empresa_itsi" &
        "            AND Obra_ProcPar = Obra_itsi" &
        "           AND NumProc_ProcPar = numproc_itsi "

        strSql = strSql &
        "         LEFT JOIN ConversaoUnid ON Itens_Proc.UnidProc_item = ConversaoUnid.UnidPL_cu" &
        "            AND Insumos.Unid_ins = ConversaoUnid.UnidConvertida_cu "

        ' Gets the latest entry date for the lot's process, order and input. OUTER APPLY keeps
        ' lots without entries, with DataCad_ent NULL.
        strSql +=
                "         OUTER APPLY(SELECT MAX(Entrada.DataCad_ent)  AS DataCad_ent" & vbCrLf &
                "                                        FROM Entrada" & vbCrLf &
                "                                       WHERE FEstoque.Empresa_est = Entrada.Empresa_ent" & vbCrLf &
                "                                         AND FEstoque.Obra_Est = Entrada.Obra_ent" & vbCrLf &
                "                                         AND FEstoque.NumProc_Est = Entrada.NumProc_ent" & vbCrLf &
                "                                         AND FEstoque.NumOC_Est = Entrada.NumOC_ent" & vbCrLf &
                "                                         AND FEstoque.Ins_Est = Entrada.Ins_ent) AS Entrada "

        strSql = strSql &
            "         INNER JOIN" &
            "             (SELECT sum(IPS.Preco_itsi / (IPROC.subtotal_item / IPROC.qtdeproc_item  )  - COALESCE(Preco_sisai / (IPROC.subtotal_item / IPROC.qtdeproc_item ), 0))  AS TotalSIItem," &
            "                    IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi" &
                 "            FROM ItemProcSI AS IPS" &
                 "                    LEFT JOIN (" & strSiSaidaIns & ") AS SAI " &
                 "                    ON SAI.Empresa_sisai = IPS.Empresa_itsi " &
                 "                     AND SAI.Obra_sisai = IPS.Obra_itsi " &
                 "                     AND SAI.NumProc_sisai = IPS.numproc_itsi " &
                 "                     AND SAI.InsumoProc_sisai = IPS.InsumoProc_itsi " &
                 "                     AND SAI.Item_sisai = IPS.item_itsi " &
                 "                     AND SAI.Prod_sisai = IPS.prod_itsi " &
                 "                     AND SAI.Contrato_sisai = IPS.contrato_itsi " &
                 "                     AND SAI.Comp_sisai = IPS.comp_itsi " &
                 "                     AND SAI.InsumoPL_sisai = IPS.InsumoPL_itsi " &
                 "                     AND SAI.PLMes_sisai = IPS.PLMes_itsi " &
                 "                   INNER JOIN Itens_Proc AS IPROC " &
                 "                     ON  IPROC.Empresa_item = IPS.Empresa_itsi " &
                 "                     AND IPROC.NumProc_Item = IPS.numproc_itsi " &
                 "                     AND IPROC.ObraProc_Item = IPS.Obra_itsi " &
                 "                     AND IPROC.CodInsProc_Item = IPS.InsumoProc_itsi " &
                 "                   INNER JOIN FEstoque AS FEST " &
                 "                     ON  IPS.Empresa_itsi = FEST.Empresa_est " &
                 "                     AND IPS.Obra_itsi = FEST.Obra_Est " &
                 "                     AND IPS.numproc_itsi = FEST.NumProc_Est " &
                 "                     AND IPS.InsumoProc_itsi = FEST.Ins_Est " &
                 "                   INNER JOIN DadosProcParam DDP" &
                 "                     ON  DDP.Empresa_ProcPar = IPS.Empresa_itsi" &
                 "                     AND DDP.Obra_ProcPar = IPS.Obra_itsi" &
                 "                     AND DDP.NumProc_ProcPar = IPS.numproc_itsi "

        If intCasasDecimais > 0 Then
            strSql = strSql &
                     "                     AND ddp.CasaDecQtde_ProcPar = " + CStr(intCasasDecimais)
        End If

        strSql = strSql &
                 "                     Where Status_est = 0 " &
                 "                     AND NOT EXISTS ( " &
                 "                         SELECT * " &
                 "                         From Volta" &
                 "                         Where Empresa_vo = FEST.Empresa_est" &
                 "                                AND Obra_vo = FEST.Obra_est" &
                 "                                AND Mes_vo = IPS.PLMes_itsi" &
                 "                                AND Status_vo = 1) "
        strSql = strSql &
                 "                   GROUP BY IPS.Empresa_itsi,  IPS.Obra_Itsi, IPROC.unidproc_item, IPS.InsumoProc_itsi" &
                 "    ) tabSiItem" &
                 "            ON tabSiItem.Empresa_itsi = ItemProcSI.Empresa_itsi" &
                 "            AND tabSiItem.Obra_itsi = ItemProcSI.Obra_itsi" &
                 "            AND tabSiItem.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi" &
                 "            AND tabSiItem.UnidProc_item = Itens_Proc.UnidProc_item "

        strSql = strSql & _
                "  Where Status_est = 0 AND (case when Insumos.G1G2_Ins  = 2 then TotalSIItem ELSE 1  END )> 0 " &
                "  AND NOT EXISTS ( " &
                "                   SELECT *" &
                "                    From  Volta" &
                "                    Where Empresa_vo = FEstoque.Empresa_est" &
                "                    AND   Obra_vo = FEstoque.Obra_est" &
                "                    AND   Mes_vo = ItemProcSi.PLMes_itsi" &
                "                    AND   Status_vo = 1)" &
                "   AND FEstoque.Obra_est = '" + strObraItem + "'" &
                "  AND FEstoque.Empresa_est = " + CStr(lngEmp) &
                "  AND ItemProcSi.InsumoProc_itsi = '" + strItemEst + "'" &
                "  AND Itens_Proc.unidproc_item = '" + strUnidade & "'"

        If intCasasDecimais > 0 Then
            strSql = strSql &
                     "  AND DadosProcParam.CasaDecQtde_ProcPar = " + CStr(intCasasDecimais)
        End If

        If strInsumoPL <> "" Then
            strSql = strSql &
                     "  AND  ItemProcSi.InsumoPL_itsi = '" & strInsumoPL & "'"

            strSql = strSql &
                     "  AND ItemProcSi.item_itsi = '" & strItemPl & "'"

            strSql = strSql &
                     "  AND ItemProcSi.Prod_itsi= " & lngProdPl

            strSql = strSql &
                     "  AND ItemProcSi.contrato_itsi = " & lngContPl

            strSql = strSql &
                     "  AND ItemProcSi.comp_itsi = '" & strCompPl & "'"

            ' The process list applies only together with the SI keys; for example, "12, 15" adds
            ' NumProc_Itsi IN (12, 15).
            If processos <> "" Then

                strSql = strSql &
                         "  AND NumProc_Itsi IN (" & processos & ") "

            End If
        End If

        strSql = strSql & "/* GROUP BY Insumos.Cod_ins, COALESCE(Insumos.descr_ins, 'Insumo InexistEste'),  ItemProcSi.comp_itsi, descr_comp," +
                          "ItemProcSi.item_itsi, ItemProcSi.contrato_itsi, ItemProcSi.prod_itsi, descricao_ppl , FEstoque.ins_est, Itens_Proc.unidproc_item , g1g2_ins, TotalSIItem, ValUnitProc_Item,Fator_cu " +
                          " ,qtde_itsi, preco_itsi, subtotal_item, qtdeproc_item */"

        strSql = strSql & " ) as TAB"

        strSql = strSql & " where qtde_estsaldo > 0.000001 "
        strSql = strSql & " GROUP BY cod_ins, descr_ins, comp_itsi, descr_comp, item_itsi, contrato_itsi, prod_itsi, descricao_ppl, ins_est, unidProc_item, numproc_itsi, numest_est, DataCad_ent "

        ' Under PEPS, lots go oldest entry first, and SQL Server sorts NULL dates before any date
        ' in ascending order. Otherwise lots go by process number.
        If _UtilizaPeps Then
            strSql = strSql & " ORDER BY Ins_Est, DataCad_ent "
        Else
            strSql = strSql & " ORDER BY Ins_Est, numproc_itsi "
        End If

        Return strSql

    End Function

    ''' <summary>
    ''' Returns the SQL for the G1G2 1 SIs of one process input with their process item data, latest
    ''' month first. FatorSIItem converts SI units to the process unit through ConvSIProc (Unid_ins
    ''' to UnidProc_item) and is 1 when no conversion exists. No return type is declared, so the
    ''' String comes back as Object.
    ''' </summary>
    Private Function QuerySIsQtdeFechamQtdeItem(empresa As Integer, obra As String, processo As Integer, insumo As String)

        Return String.Format("   SELECT *," & vbCrLf &
                             "                               COALESCE(ConvSIProc.Fator_cu, 1)  AS FatorSIItem" & vbCrLf &
                             "                        FROM   ItemProcSI" & vbCrLf &
                             "                               INNER JOIN Insumos" & vbCrLf &
                             "                                    ON  Empresa_itsi = Empresa_ins" & vbCrLf &
                             "                                    AND Obra_itsi = Obra_ins" & vbCrLf &
                             "                                    AND InsumoPl_itsi = Cod_ins" & vbCrLf &
                             "                               INNER JOIN Itens_Proc" & vbCrLf &
                             "                                    ON  Empresa_itsi = Empresa_item" & vbCrLf &
                             "                                    AND Obra_itsi = ObraProc_item" & vbCrLf &
                             "                                    AND numproc_itsi = NumProc_item" & vbCrLf &
                             "                                    AND CodInsProc_Item = InsumoProc_itsi" & vbCrLf &
                             "                               LEFT JOIN ConversaoUnid ConvProcSI" & vbCrLf &
                             "                                    ON  ConvProcSI.UnidPL_cu = UnidProc_item" & vbCrLf &
                             "                                    AND ConvProcSI.UnidConvertida_cu = Unid_ins" & vbCrLf &
                             "                               LEFT JOIN ConversaoUnid ConvSIProc" & vbCrLf &
                             "                                    ON  ConvSIProc.UnidPL_cu = Unid_ins" & vbCrLf &
                             "                                    AND ConvSIProc.UnidConvertida_cu = UnidProc_item" & vbCrLf &
                             "                        WHERE  G1G2_ins = 1" & vbCrLf &
                             "                               AND Empresa_itsi = {0}" & vbCrLf &
                             "                               AND Obra_itsi = '{1}'" & vbCrLf &
                             "                               AND numproc_itsi = {2}" & vbCrLf &
                             "                               AND InsumoProc_itsi = '{3}'" & vbCrLf &
                             "                        ORDER BY" & vbCrLf &
                             "                               PLMes_itsi DESC", empresa, obra, processo, insumo)

    End Function

End Class
