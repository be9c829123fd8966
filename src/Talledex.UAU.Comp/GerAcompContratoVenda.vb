' Builds SQL text for a sales contract's tracking entries ("acompanhamento"), their per-product
' quantities, the measurements ("medição") made from them, and the billing and tax rows tied to
' those measurements. Most functions only return a SQL string for the caller to run. The others
' create a repository object, run their statements through its ExecuteSql or LoadSqlRecordset, and
' dispose it in a Finally block on both success and error. Text values placed between single
' quotes go through TextoSql, which doubles embedded quotes. String parameters that hold numbers,
' user codes or preformatted dates are spliced in as given, so callers must pass them as valid SQL
' literals. GravarMedicao chains several of these steps in a fixed order, and ValidaStatusMedicao,
' RetornaConsultaMedicao and ConsultarVendasDoContrato read back the rows it writes.
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Text

''' <summary>
''' ComClass exposes the public methods to COM clients. The only instance state is the disposal
''' flag, so an instance can be reused across calls in any order.
''' </summary>
<ComClass()> Public Class GerAcompContratoVenda
    Implements IDisposable


#Region "Inserir/Atualizar"

    ''' <summary>
    ''' Insere Acompanhamento do produto do contrato
    ''' </summary>
    Public Function InsereAcompProdContrato(empresa As Integer, obra As String, numContrato As String, numProd As String, numAcomp As String, _
                                            usrMedicao As String, qtdeAcomp As Double, anexos As String) As String


        ' Only obra is quoted and escaped. numContrato, numProd, numAcomp, usrMedicao and anexos
        ' go in bare, so each must already be a SQL literal (for example a quoted text or null).
        ' Str formats the quantity with a period as the decimal separator regardless of the
        ' current culture, so 2.5 becomes " 2.5" and not "2,5".
        Return String.Format(" INSERT INTO AcompProdContrato
                            (Empresa_apc, Obra_apc, NumContrato_apc, NumProd_apc, NumAcomp_apc,
                            UsrMedicao_apc, QtdeAcomp_apc, Anexos_apc)
                         VALUES ( 
                            {0}, '{1}', {2}, {3}, {4},
                            {5}, {6}, {7})",
                            empresa, TextoSql(obra), numContrato, numProd, numAcomp, _
                            usrMedicao, Str(Dbl(qtdeAcomp)), anexos)


    End Function

    ''' <summary>
    ''' Atualiza Acompanhamento do produto do contrato
    ''' </summary>
    Public Function AtualizaAcompProdContrato(qtdeAcomp As Double, empresa As Integer, obra As String, numContrato As String, numProd As String, numAcomp As String) As String


        ' Changes only the quantity. It matches on the same five-column key that
        ' ExisteAcompanhamento filters by, so an empty result from that query means this update
        ' would touch no row.
        Return String.Format(" UPDATE AcompProdContrato SET
                              QtdeAcomp_apc = {0}
                          WHERE Empresa_apc = {1}
                              And Obra_apc = '{2}'
                              And NumContrato_apc =  {3}
                              AND NumProd_apc = {4}
                              And NumAcomp_apc = {5}",
                            Str(Dbl(qtdeAcomp)), empresa, TextoSql(obra), numContrato, numProd, numAcomp)


    End Function


    ''' <summary>
    ''' Verifica se o acompanhamento ja foi realizado
    ''' </summary>
    Public Function ExisteAcompanhamento(empresa As Integer, obra As String, numContrato As String, numProd As String, numAcomp As String) As String

        ' Returns every column of the rows matching the five-part key. The caller decides from
        ' whether any row comes back.
        Return String.Format("SELECT * FROM AcompProdContrato 
                         WHERE Empresa_apc = {0}
                                And Obra_apc = '{1}'
                                And NumContrato_apc =  {2}
                                And NumProd_apc = {3}
                                And NumAcomp_apc = {4}",
                                empresa, TextoSql(obra), numContrato, numProd, numAcomp)


    End Function

    ''' <summary>
    ''' Insere Acompanhamento do produto do contrato
    ''' </summary>
    Public Function InsereAcompContratoVenda(empresa As Integer, obra As String, numContrato As String, numAcomp As String, dataAcompIni As String, dataAcompFim As String, _
                                             usrAcomp As String, obsEntrega As String, respEntrega As String, aprovado As Integer, motorista As String, placa As String, ufPlaca As String, obraVenda As String, municipioAcompanhamento As String) As String

        ' The VALUES list is built in pieces that must follow the 15 columns in order. Removing or
        ' reordering one fragment shifts every later value into the wrong column.
        Dim sql As New StringBuilder

        ' The statement is left open after dataAcompIni, which is spliced unquoted. The caller
        ' must pass a complete SQL date expression or literal here.
        sql.Append(String.Format(" INSERT INTO AcompContratoVenda
                            (Empresa_acv, Obra_acv, NumContrato_acv, NumAcomp_acv, 
                            DataAcomp_acv, DataAcompFim_acv, UsrAcomp_acv, 
                            ObsEntrega_acv, RespPes_acv, Aprovado_acv, 
                            MotoristaPes_acv, Placa_acv, UfPlaca_acv, ObraVenda_acv, MunicipioAcomp_acv) 
                         VALUES (
                            {0}, '{1}', {2}, {3},
                            {4},", empresa, TextoSql(obra), numContrato, numAcomp, dataAcompIni))

        ' VB string comparison treats Nothing as "", and UCase(Nothing) returns "". A missing,
        ' empty or "null"/"NULL" end date therefore becomes SQL null, and any other value is
        ' inserted as given.
        If dataAcompFim <> "" And UCase(dataAcompFim) <> "NULL" Then
            sql.AppendLine(String.Format(" {0}, ", dataAcompFim))
        Else
            sql.AppendLine("null, ")
        End If

        ' respEntrega is inserted bare, while aprovado is an Integer and formats as a plain
        ' number.
        sql.AppendLine(String.Format("'{0}', '{1}', {2}, {3}, ", TextoSql(usrAcomp), TextoSql(obsEntrega), respEntrega, aprovado))
        ' motorista is unquoted, like respEntrega. Plate, plate state and sales site are quoted
        ' text.
        sql.AppendLine(String.Format("{0}, '{1}', '{2}', '{3}', ", motorista, TextoSql(placa), TextoSql(ufPlaca), TextoSql(obraVenda)))
        ' The last value also closes the VALUES parenthesis. An empty municipality writes null,
        ' for example "null) ".
        If municipioAcompanhamento <> "" Then
            sql.AppendLine(String.Format("{0})", municipioAcompanhamento))
        Else
            sql.AppendLine("null) ")
        End If
        Return sql.ToString

    End Function

    ''' <summary>
    ''' Atualiza Acompanhamento do produto do contrato
    ''' </summary>
    Public Function AtualizaAcompContratoVenda(empresa As Integer, obra As String, numContrato As String, numAcomp As String, dataAcompIni As String, dataAcompFim As String, _
                                             obsEntrega As String, respEntrega As String, aprovado As Integer, motorista As String, placa As String, ufPlaca As String, obraVenda As String, municipioAcompanhamento As String) As String

        Dim sql As New StringBuilder

        ' UPDATE counterpart of InsereAcompContratoVenda, keyed by company, site, contract and
        ' tracking number. Unlike the insert, it can leave some columns unchanged.
        sql.AppendLine(" UPDATE AcompContratoVenda SET ")
        ' The start date is always set and, as in the insert, must arrive as a ready SQL
        ' expression.
        sql.AppendLine("   DataAcomp_acv = " + dataAcompIni + ", ")

        ' An empty or "null" end date omits the assignment, so the stored end date is kept and not
        ' cleared. This differs from the insert, which writes null.
        If dataAcompFim <> "" And UCase(dataAcompFim) <> "NULL" Then
            sql.AppendLine(" DataAcompFim_acv = " + dataAcompFim + ", ")
        End If

        sql.AppendLine(String.Format("   ObsEntrega_acv = '{0}',", TextoSql(obsEntrega)))
        sql.AppendLine(String.Format("   RespPes_acv = {0},", respEntrega))
        sql.AppendLine(String.Format("   Aprovado_acv = {0},", aprovado))
        sql.AppendLine(String.Format("   MotoristaPes_acv = {0},", motorista))
        sql.AppendLine(String.Format("   Placa_acv = '{0}',", TextoSql(placa)))
        sql.AppendLine(String.Format("   UfPlaca_acv = '{0}',", TextoSql(ufPlaca)))
        ' ObraVenda is the last mandatory assignment and has no trailing comma. For that reason
        ' the optional municipality clause starts with its own comma.
        sql.AppendLine(String.Format("   ObraVenda_acv = '{0}' ", TextoSql(obraVenda)))
        ' An empty municipality leaves MunicipioAcomp_acv as stored.
        If municipioAcompanhamento <> "" Then
            sql.AppendLine(String.Format(", MunicipioAcomp_acv = {0}", municipioAcompanhamento))
        End If
        ' The WHERE key's numContrato and numAcomp are spliced bare, like in the other statements.
        sql.AppendLine(String.Format(" WHERE Empresa_acv = {0}", empresa))
        sql.AppendLine(String.Format("   And Obra_acv = '{0}'", TextoSql(obra)))
        sql.AppendLine(String.Format("   And NumContrato_acv =  {0}", numContrato))
        sql.AppendLine(String.Format("   And NumAcomp_acv = {0}", numAcomp))

        Return sql.ToString

    End Function

#End Region


    ''' <summary>
    ''' Retorna contratos aprovados
    ''' </summary>
    Public Function ConsultaContratosAprovados(empresaSel As Integer, obra As String, Optional obraSel As String = "") As String

        ' Lists distinct active contracts (Status_conv = 1) of one company, with the client code
        ' prefixed to the client name. The carteira flag is turned into "0 - Não" for 0 and "1 -
        ' Sim" for any other value.
        Dim sql As New StringBuilder

        sql.AppendLine(" SELECT DISTINCT NumContrato_conv, Objeto_conv,empresa_conv,desc_emp,")
        sql.AppendLine("        CAST(CodCli_conv As VARCHAR) + '  ' + Nome_pes AS Nome_pes, Obra_conv ")
        sql.AppendLine("       ,CASE WHEN AdmCarteira_conv = 0  ")
        sql.AppendLine("           THEN '0 - Não' ")
        sql.AppendLine("           ELSE '1 - Sim' ")
        sql.AppendLine("        END AS AdmCarteira_conv  ")
        sql.AppendLine(" FROM Contratovenda ")
        sql.AppendLine(" INNER JOIN Pessoas ")
        sql.AppendLine("       ON Cod_pes = CodCli_conv")
        sql.AppendLine(" INNER JOIN Empresas  ")
        sql.AppendLine("       ON Empresa_conv = codigo_emp ")
        ' LEFT JOIN keeps contracts that have no ObraContratoVenda row. Those can still match
        ' through Obra_conv in the OR below, with ObraGerencial_obc null.
        sql.AppendLine(" LEFT JOIN ObraContratoVenda  ")
        sql.AppendLine("       ON  ObraContratoVenda.Empresa_obc     = ContratoVenda.Empresa_conv")
        sql.AppendLine("       AND ObraContratoVenda.Obra_obc        = ContratoVenda.Obra_conv")
        sql.AppendLine("       AND ObraContratoVenda.NumContrato_obc = ContratoVenda.NumContrato_conv")
        sql.AppendLine(String.Format(" WHERE  Empresa_conv = {0} ", empresaSel))
        sql.AppendLine("       AND       Status_conv  = 1")
        ' The parentheses opened here and closed on the next line group the two site tests.
        ' Company and status therefore apply to both alternatives.
        sql.AppendLine(String.Format("      AND (     Obra_conv = '{0}' ", TextoSql(obra)))
        sql.AppendLine(String.Format("      OR ObraGerencial_obc = '{0}')", TextoSql(obraSel)))

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Retorna o plano de reajuste conforme o contrato
    ''' </summary>
    Public Function BuscaPlanoReajuste(empresaSel As Integer, obraContrato As String, _
                                        numContrato As String, numPlano As String) As String

        ' Returns one row per adjustment item of a single plan, in date order. The frequency code
        ' is joined with its TipoVenc description.
        Dim sql As New StringBuilder

        sql.AppendLine("SELECT NumPlano_rcv, ")
        sql.AppendLine("  Freq_rcv + '  ' + descr_tv AS Freq_rcv,")
        sql.AppendLine("   Retroacao_rcv, DataRej_ircv, Indice_ircv")
        sql.AppendLine(" FROM ReajusteContratoVenda")
        ' Both joins are INNER, so a plan with no TipoVenc match or no items returns no rows at
        ' all.
        sql.AppendLine(" INNER JOIN TipoVenc ON Cod_tv = Freq_rcv")
        sql.AppendLine(" INNER JOIN ItensReajContratoVenda")
        sql.AppendLine(" ON Empresa_ircv = Empresa_rcv")
        sql.AppendLine("   And Obra_ircv = Obra_rcv")
        sql.AppendLine("   AND NumContrato_ircv = NumContrato_rcv")
        sql.AppendLine("   And NumPlano_ircv = NumPlano_rcv ")
        sql.AppendLine(String.Format(" WHERE Empresa_rcv = {0}", empresaSel))
        sql.AppendLine(String.Format("  And Obra_rcv = '{0}'", TextoSql(obraContrato)))
        sql.AppendLine(String.Format("  AND NumContrato_rcv = {0}", numContrato))
        sql.AppendLine(String.Format("  And NumPlano_rcv = {0} ", numPlano))
        sql.AppendLine(" ORDER BY DataRej_ircv ")

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Retorna colunas com as quantidades dos produtos que não possuem rateio
    ''' </summary>
    Public Function BuscaProdutosSemRateio(empresa As Integer, obraContrato As String, _
                                           obraGerencial As String, numContrato As String) As String
        'Function responsável por trazer os produtos que não possuirem rateio
        Dim sql As New StringBuilder

        ' Returns each product of the contract for the given managerial site that has no rateio,
        ' with the quantity already tracked summed as QtdeMedida. For example, contract quantity
        ' 10 with tracked rows of 3 and 4 gives QtdeMedida 7. A product with nothing tracked gets
        ' 0 through COALESCE.
        sql.AppendLine(" SELECT NumProd_prdc, Empresa_prdc, Obra_prdc, NumContrato_prdc, NumProdPlan_prdc, Qtde_pco, VlrUnit_prdc, Obs_prdc,")
        sql.AppendLine("     NumPlano_prdc, NumRateio_prdc, Descricao_psc, COALESCE(SUM(QtdeAcomp_apc), 0) AS QtdeMedida")
        sql.AppendLine("  FROM ProdutoContrato")
        sql.AppendLine("  INNER JOIN ProdutoContratoObra ON ProdutoContrato.NumProd_prdc = ProdutoContratoObra.NumProd_pco")
        sql.AppendLine("     AND ProdutoContrato.Empresa_prdc = ProdutoContratoObra.Empresa_pco")
        sql.AppendLine("     AND ProdutoContrato.Obra_prdc = ProdutoContratoObra.Obra_pco")
        sql.AppendLine("     AND ProdutoContrato.NumContrato_prdc = ProdutoContratoObra.NumContrato_pco")
        ' This is a nested join. AcompProdContrato is inner-joined to its AcompContratoVenda
        ' header first, and only then left-joined to the product by the ON clause further down.
        ' Only quantities whose header exists and whose ObraVenda_acv equals the product's
        ' managerial site are summed, while products with no such rows are still listed.
        sql.AppendLine("  LEFT JOIN AcompProdContrato")
        sql.AppendLine("  INNER JOIN AcompContratoVenda ON AcompProdContrato.Empresa_apc = AcompContratoVenda.Empresa_acv")
        sql.AppendLine("     AND AcompProdContrato.Obra_apc = AcompContratoVenda.Obra_acv")
        sql.AppendLine("     AND AcompProdContrato.NumContrato_apc = AcompContratoVenda.NumContrato_acv")
        sql.AppendLine("     AND AcompProdContrato.NumAcomp_apc = AcompContratoVenda.NumAcomp_acv")
        sql.AppendLine("     ON ProdutoContrato.NumProd_prdc = AcompProdContrato.NumProd_apc")
        sql.AppendLine("     AND ProdutoContrato.Empresa_prdc = AcompProdContrato.Empresa_apc")
        sql.AppendLine("     AND ProdutoContrato.Obra_prdc = AcompProdContrato.Obra_apc")
        sql.AppendLine("     AND ProdutoContrato.NumContrato_prdc = AcompProdContrato.NumContrato_apc")
        sql.AppendLine("     AND ProdutoContratoObra.ObraGerencial_pco = AcompContratoVenda.ObraVenda_acv")
        sql.AppendLine("  INNER JOIN PrdSrv ON NumProd_prdc = NumProd_psc")
        sql.AppendLine(String.Format("  WHERE Empresa_prdc = {0} ", empresa))
        sql.AppendLine(String.Format("    AND Obra_prdc = '{0}'", TextoSql(obraContrato)))
        sql.AppendLine(String.Format("    AND NumContrato_prdc = {0} ", numContrato))
        sql.AppendLine(String.Format("    And ObraGerencial_pco = '{0}'", TextoSql(obraGerencial)))
        ' Products with a NumRateio_prdc are left out.
        sql.AppendLine("     AND NumRateio_prdc IS NULL")
        ' The GROUP BY repeats every non-aggregated column of the SELECT, which SUM requires.
        ' Descricao_psc appears twice, which does not change the grouping.
        sql.AppendLine("  GROUP BY Descricao_psc, NumProd_prdc, Empresa_prdc, Obra_prdc, NumContrato_prdc, NumProdPlan_prdc, Qtde_pco,")
        sql.AppendLine("     VlrUnit_prdc, Obs_prdc, NumPlano_prdc, NumRateio_prdc, Descricao_psc")

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Retorna a quantidade de combas que estão em um contrato para calcular quanto é que falta
    ''' </summary>
    Public Function RetornaQtdesProdutoSemRateio(empresa As Integer, obraContrato As String, _
                                           obraGerencial As String, numContrato As String, numProduto As Integer) As String

        Dim sql As New StringBuilder

        ' Same join shape as BuscaProdutosSemRateio, narrowed to one product. QtdeAMedir is the
        ' contract quantity minus the summed tracked quantity, for example 10 - 7 = 3. A negative
        ' result means more was tracked than contracted.
        sql.AppendLine(" SELECT Qtde_pco, COALESCE(SUM(QtdeAcomp_apc), 0) AS QtdeMedida, (Qtde_pco - COALESCE(SUM(QtdeAcomp_apc), 0)) as QtdeAMedir ")
        sql.AppendLine("  FROM ProdutoContrato")
        sql.AppendLine("  INNER JOIN ProdutoContratoObra ON ProdutoContrato.NumProd_prdc = ProdutoContratoObra.NumProd_pco")
        sql.AppendLine("     AND ProdutoContrato.Empresa_prdc = ProdutoContratoObra.Empresa_pco")
        sql.AppendLine("     AND ProdutoContrato.Obra_prdc = ProdutoContratoObra.Obra_pco")
        sql.AppendLine("     AND ProdutoContrato.NumContrato_prdc = ProdutoContratoObra.NumContrato_pco")
        sql.AppendLine("  LEFT JOIN AcompProdContrato")
        sql.AppendLine("  INNER JOIN AcompContratoVenda ON AcompProdContrato.Empresa_apc = AcompContratoVenda.Empresa_acv")
        sql.AppendLine("     AND AcompProdContrato.Obra_apc = AcompContratoVenda.Obra_acv")
        sql.AppendLine("     AND AcompProdContrato.NumContrato_apc = AcompContratoVenda.NumContrato_acv")
        sql.AppendLine("     AND AcompProdContrato.NumAcomp_apc = AcompContratoVenda.NumAcomp_acv")
        sql.AppendLine("     ON ProdutoContrato.NumProd_prdc = AcompProdContrato.NumProd_apc")
        sql.AppendLine("     AND ProdutoContrato.Empresa_prdc = AcompProdContrato.Empresa_apc")
        sql.AppendLine("     AND ProdutoContrato.Obra_prdc = AcompProdContrato.Obra_apc")
        sql.AppendLine("     AND ProdutoContrato.NumContrato_prdc = AcompProdContrato.NumContrato_apc")
        sql.AppendLine("     AND ProdutoContratoObra.ObraGerencial_pco = AcompContratoVenda.ObraVenda_acv")
        sql.AppendLine("  INNER JOIN PrdSrv ON NumProd_prdc = NumProd_psc")
        sql.AppendLine(String.Format("  WHERE Empresa_prdc = {0} ", empresa))
        sql.AppendLine(String.Format("    AND Obra_prdc = '{0}'", TextoSql(obraContrato)))
        sql.AppendLine(String.Format("    AND NumContrato_prdc = {0} ", numContrato))
        sql.AppendLine(String.Format("    And ObraGerencial_pco = '{0}'", TextoSql(obraGerencial)))
        ' numProduto is written between quotes here, unlike the other numeric keys.
        sql.AppendLine(String.Format("    And NumProd_prdc = '{0}'", numProduto))
        sql.AppendLine("     AND NumRateio_prdc IS NULL")
        ' Grouping by Qtde_pco alone gives one row per distinct contract quantity of that product.
        ' If no product matches, the result is empty rather than a row with zeros.
        sql.AppendLine("  GROUP BY Qtde_pco")

        Return sql.ToString

    End Function

    'Retorna Se Existem Parcelas Vinculadas Acompanhamento do Contrato de Venda
    Public Function ExisteParcelasVinculadasAcompContratoVenda(empresa As Integer, obra As String,
                                                         numContrato As Integer, numAcomp As Integer) As String

        ' Returns the links between received or paid installments and one tracking entry. Any
        ' returned row means such links exist.
        Dim sql As New StringBuilder

        sql.AppendLine(" SELECT EmpresaRpd_rpdacv")
        sql.AppendLine(" FROM VinculoRecebePgtoDivAcompContratoVenda")
        sql.AppendLine(String.Format(" WHERE  EmpresaAcv_rpdacv     = {0}", empresa))
        sql.AppendLine(String.Format("    AND ObraAcv_rpdacv        ='{0}'", TextoSql(obra)))
        sql.AppendLine(String.Format("    AND NumContratoAcv_rpdacv = {0}", numContrato))
        sql.AppendLine(String.Format("    AND NumAcompAcv_rpdacv    = {0}", numAcomp))

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Exclui Parcelas Vinculadas ao Acompanhamento do Contrato de Venda
    ''' </summary>
    Public Sub ExcluirParcelasVinculadasAcompContratoVenda(empresa As Integer, obra As String,
                                                         numContrato As Integer, numAcomp As Integer)


        'Deleta Vinculo do Recebimento com Venda
        Dim rep As New VinculoRecebePgtoDivAcompContratoVenda

        ' Unlike the query builders above, this runs the DELETE itself through the repository. It
        ' removes every link of the tracking entry and leaves the installments untouched.
        Try
            Dim sql As New StringBuilder

            With sql
                .AppendLine(" DELETE FROM VinculoRecebePgtoDivAcompContratoVenda")
                .AppendLine(String.Format(" WHERE  EmpresaAcv_rpdacv = {0}", empresa))
                .AppendLine(String.Format("   AND ObraAcv_rpdacv ='{0}'", TextoSql(obra)))
                .AppendLine(String.Format("   AND NumContratoAcv_rpdacv = {0}", numContrato))
                .AppendLine(String.Format("   AND NumAcompAcv_rpdacv = {0}", numAcomp))

            End With

            rep.ExecuteSql(sql.ToString)

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack. Finally still disposes the repository
            ' on both paths.
            Throw
        Finally
            rep.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Copies each row of rsGravar into a link row for the given tracking entry. The recordset must
    ''' expose the fields read below: Empresa_Rpd through NumParcGer_Rpd, PercentAdm_cvoac and
    ''' ValorConf_rec.
    ''' </summary>
    Public Sub GravarVinculoRecebePgtoDivAcompContratoVenda(rsGravar As Recordset, empresa As Integer,
                                                         obra As String, numContrato As Integer, numAcomp As Integer)

        Dim rep As New VinculoRecebePgtoDivAcompContratoVenda

        Try

            'Grava na Tabela VinculoRecebePgtoDivVenda 
            Dim cpoInsertVinculoAcompContratoVenda As String
            Dim vlInsertVinculoAcompContratoVenda As String

            ' This column list and the value string built below must stay in the same order, 16
            ' items each. The four tracking-entry keys come from the parameters and the rest come
            ' from the recordset row.
            cpoInsertVinculoAcompContratoVenda = "EmpresaRpd_rpdacv,NumRecebRpd_rpdacv,TipoRpgRpd_rpdacv,NumContRpd_rpdacv,NumParcRpd_rpdacv,NumVendRpd_rpdacv,ObraRpd_rpdacv,ParcTypeRpd_rpdacv,TipoRpd_rpdacv,NumParcGerRpd_rpdacv,EmpresaAcv_rpdacv,ObraAcv_rpdacv,NumContratoAcv_rpdacv,NumAcompAcv_rpdacv,PorcTaxaAdm_rpdacv,ValorTaxaAdm_rpdacv"

            With rsGravar
                ' MoveFirst rewinds the recordset, so rows the caller has already read are still
                ' copied.
                .MoveFirst()
                Do While Not .EOF
                    ' Text fields are appended to "" before TextoSql so it always receives a
                    ' String. The last value is ValorConf_rec times PercentAdm_cvoac divided by
                    ' 100, passed to ArredN with 2. For example, 1000 at 5 gives 50 before that
                    ' call.
                    vlInsertVinculoAcompContratoVenda = .Fields("Empresa_Rpd").Value & "," & .Fields("NumReceb_Rpd").Value & ",'" & TextoSql(.Fields("TipoRpg_Rpd").Value & "") & "'," & .Fields("NumCont_Rpd").Value & "," & .Fields("NumParc_Rpd").Value & "," & .Fields("NumVend_Rpd").Value & ",'" & TextoSql(.Fields("Obra_Rpd").Value & "") & "','" & TextoSql(.Fields("ParcType_Rpd").Value & "") & "','" & TextoSql(.Fields("Tipo_Rpd").Value & "") & "'," & .Fields("NumParcGer_Rpd").Value & "," & empresa & ",'" & TextoSql(obra) & "'," & numContrato & "," & numAcomp & "," & Str(.Fields("PercentAdm_cvoac").Value) & "," & Str(ArredN((.Fields("ValorConf_rec").Value * .Fields("PercentAdm_cvoac").Value) / 100, 2))

                    ' Each row is inserted by its own ExecuteSql call.
                    rep.ExecuteSql("INSERT INTO VinculoRecebePgtoDivAcompContratoVenda (" & cpoInsertVinculoAcompContratoVenda & ") VALUES (" & vlInsertVinculoAcompContratoVenda & ")")

                    .MoveNext()
                Loop
            End With


        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns measurement rows for one product of one tracking entry across every measurement
    ''' number, because NumCvm_apm is not filtered.
    ''' </summary>
    Public Function ContratoAdmCarteiraPossuiMedicao(empresa As Integer, obra As String, numContrato As Integer, numAcomp As Integer, numProd As Integer) As String


        Dim sql As New StringBuilder
        'Ajuste para Controle de Medição por Serviço Fiscal
        sql.AppendLine("  SELECT * FROM AcompProdMedicao")
        sql.AppendLine(String.Format(" WHERE Empresa_apm = {0}", empresa))
        sql.AppendLine(String.Format("    AND Obra_apm = '{0}'", TextoSql(obra)))
        sql.AppendLine(String.Format("    AND NumContrato_apm = {0}", numContrato))
        sql.AppendLine(String.Format("    AND NumProd_apm = {0}", numProd))
        sql.AppendLine(String.Format("    AND NumAcomp_apm = {0}", numAcomp))

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Creates a new measurement for one product of one tracking entry. In order, it reserves the
    ''' next number, writes the header, writes a single billing row, writes the product row, drops
    ''' any other product rows of that number, and then rebuilds the taxes from the contract's
    ''' current tax list. Each later step keys on num, so the first query must succeed before
    ''' anything is written.
    ''' </summary>
    Public Sub GravarMedicao(empresa As Integer, obra As String, numContrato As Integer,
                             dataInicial As String, dataFinal As String, numProd As Integer, numAcomp As Integer,
                             qtdMedida As Double, valor As Double, login As String)

        Dim sql As String
        Dim rs As New Recordset
        Dim num As String
        Dim faturarMedicao As String

        Dim rep As New ContratoVendaMedicao

        Try

            'Grava na tabela de Medição (Acerta Número da Medicao ao Gravar)

            'Acha o código seqüencial da medição
            sql = "SELECT " & _
                    "(SELECT COALESCE(MAX(Num_cvm), 0) + 1 " & _
                     "FROM ContratoVendaMedicao WITH (TABLOCKX) " & _
                     "WHERE Empresa_cvm = " & empresa & " " & _
                       " AND Obra_cvm = '" & TextoSql(obra) & "' " & _
                       " AND NumContrato_cvm = " & numContrato & " ) AS Contador, UtilizarCodServicoFiscal_conv AS UtilizaCodFiscal, MunicipioPorAcomp_conv AS MunicipioPorAcomp FROM ContratoVenda WHERE Empresa_conv = " & empresa & " AND Obra_conv = '" & TextoSql(obra) & "' AND NumContrato_conv = " & numContrato & ""
            ' Fields are read from the first row without checking EOF, so the contract must exist.
            rs = rep.LoadSqlRecordset(sql)
            num = rs.Fields("Contador").Value
            faturarMedicao = rs.Fields("UtilizaCodFiscal").Value
            Dim municipioPorAcomp As String = rs.Fields("MunicipioPorAcomp").Value
            'grava medicao
            sql = " INSERT INTO ContratoVendaMedicao " & _
                  "(Empresa_cvm, Obra_cvm, NumContrato_cvm, Num_cvm, CodTipCon_cvm, " & _
                  "NumMedicao_cvm, Parte_cvm, NumProcesso_cvm, " & _
                  "DataMedicao_cvm, DataRecebimento_cvm, DataIni_cvm, " & _
                  "DataFim_cvm, Status_cvm, Obs_cvm, " & _
                  "DataCad_cvm, UsrCad_cvm, UsrAprov_cvm, " & _
                  "DataAprov_cvm, UtilizarCodServicoFiscal_cvm, MunicipioPorAcomp_cvm) " & _
                  "VALUES (" & empresa & ",'" & TextoSql(obra) & "'," & numContrato & "," & num & ",NULL,NULL,NULL,NULL," & FormatarDataBD(Now()) & "," & FormatarDataBD(Now()) & "," & FormatarDataBD(dataInicial) & "," & FormatarDataBD(dataFinal) & ",2,NULL," & FormatarDataBD(Now()) & ",'" & TextoSql(login) & "','" & TextoSql(login) & "'," & FormatarDataBD(Now()) & ",'" & TextoSql(faturarMedicao) & "','" & TextoSql(municipioPorAcomp) & "')"

            rep.ExecuteSql(sql)

            Dim medicoes As String = ""

            'grava FATURAMENTO 1 X 1 DA MEDICAO
            sql = "INSERT INTO ContratoVendaMedicaoFaturado (" &
                     "Num_cvmf, Empresa_cvmf, Obra_cvmf, NumContrato_cvmf, NumCvm_cvmf, " &
                     "NumVenda_cvmf, ObraVenda_cvmf) " &
                   "VALUES ( " &
                     "1, " & empresa & ", '" & TextoSql(obra) & "', " & numContrato & ", " & num & ", " &
                     "NULL, NULL)"

            rep.ExecuteSql(sql)

            ' Builds the list of "product-tracking" keys to keep. For product 5 and tracking 2 it
            ' is ",'5-2'", and the leading comma is removed further down.
            medicoes = medicoes & ",'" & numProd & "-" & numAcomp & "'"
            'Seleciona os produtos do contrato para saber quais outros produtos existem.
            'Caso existam produtos dentro da medição e um não está lá, então deve ser removido
            'Ex.: Foi ativado uma medição para fev/2015 para João e Pedro. Porém, perceberam um erro e desativaram a medição de Pedro.
            'E agora? O pedro estará dentro da medição? Nesse comando, deleta todos os produtos daquela medição que não estão sendo medidos no momento
            'Ficará somente os produtos que estão sendo medidos no intervalo do contador ao final do laço
            sql = "SELECT * FROM AcompProdMedicao " & _
                     "WHERE Empresa_apm = " & empresa & _
                       "   AND Obra_apm = '" & TextoSql(obra) & "' " & _
                       "   AND NumContrato_apm = " & numContrato & _
                       "   AND NumCvm_apm = " & num & _
                       "   AND NumProd_apm = " & numProd & _
                       "   AND NumAcomp_apm = " & numAcomp


            rs = rep.LoadSqlRecordset(sql)
            ' The product row is inserted only when none exists yet for this number. Its quantity
            ' is the measured amount, and its unit sale value is 0.
            If rs.EOF Then
                'grava valor para o acompanhamento 
                sql = "INSERT INTO AcompProdMedicao " &
                       "( NumCvmf_apm, Empresa_apm, Obra_apm, NumContrato_apm, NumCvm_apm, " & _
                          "NumProd_apm, NumAcomp_apm, QtdeMedida_apm, " & _
                          "ValUnidVenda_apm) " & _
                    "VALUES (1, " & empresa & ",'" & TextoSql(obra) & "'," & numContrato & "," & num & "," & numProd & "," & numAcomp & ", " & _
                        Str(Dbl(qtdMedida)) & ", 0)"


                rep.ExecuteSql(sql)

            End If

            ' medicoes is always filled just above, so this always runs. Mid(…, 2) drops the
            ' leading comma, giving "'5-2'". The DELETE then removes every product row of this
            ' measurement whose key, built in SQL as CAST(prod) + '-' + CAST(acomp), is not in
            ' that list.
            If medicoes <> "" Then
                medicoes = Mid(medicoes, 2)
                sql = "DELETE FROM AcompProdMedicao " & _
                         "WHERE Empresa_apm = " & empresa & _
                           "   AND Obra_apm = '" & TextoSql(obra) & "' " & _
                           "   AND NumContrato_apm = " & numContrato & _
                           "   AND NumCvm_apm = " & num & _
                           "   AND CAST(NumProd_apm AS VARCHAR) +'-'+ CAST(NumAcomp_apm AS VARCHAR) NOT IN (" & medicoes & ")"

                rep.ExecuteSql(sql)
            End If

            'Apaga os impostos da medição para que não fique ninguém indevidamente na tabela de imposto
            'Sempre apagar os registro e inserí-los novamente. 
            'O usuário pode mudar o desconto do produto e um erro será gerado pois no calcula impostos
            'depende do imposto que é utilizado na tabela ContratoVenda para ser gerado na tabela de Imposto
            sql = "DELETE FROM ContratoVendaMedicaoImposto " &
                     "WHERE Empresa_cvmi = " & empresa &
                       "   AND Obra_cvmi = '" & TextoSql(obra) & "' " &
                       "   AND NumContrato_cvmi = " & numContrato &
                       "   AND NumCvm_cvmi = " & num

            rep.ExecuteSql(sql)

            'insere imposto da medicao
            sql = "SELECT CodDescCon_cvi, " &
                        "Descr_DescCon, " &
                        "CAP_cvi, " &
                        "Desc_cger, " &
                        "PorcImposto_cvi, " &
                        "TipoImposto_imp, " &
                        "AtInat_DescCon, " &
                        "CASE WHEN AtInat_DescCon = 0 THEN 'Ativo' ELSE 'Inativo' END AS Descricao " &
                 "FROM ContratoVendaImposto " &
                 "INNER JOIN DescontoContrato " &
                 "  ON DescontoContrato.Cod_DescCon = ContratoVendaImposto.CodDescCon_cvi " &
                 "INNER JOIN TipoImposto " &
                    "ON DescontoContrato.NumImp_DescCon = TipoImposto.Num_Imp " &
                 "INNER JOIN CAP " &
                    "ON CAP.Codigo_cger = ContratoVendaImposto.CAP_cvi " &
                 "WHERE NumImp_DescCon IS NOT NULL " &
                   "  AND Empresa_cvi = " & empresa &
                   "  AND Obra_cvi = '" & TextoSql(obra) & "' " &
                   "  AND NumContrato_cvi = " & numContrato

            rs = rep.LoadSqlRecordset(sql)
            Do While Not rs.EOF
                ' Each tax uses valor as its base and stores valor times the percentage divided by
                ' 100, passed to ArredN with 2. For example, 2000 at 3 gives 60.
                sql = "INSERT INTO ContratoVendaMedicaoImposto (" &
                  "Empresa_cvmi, Obra_cvmi, NumContrato_cvmi, NumCvm_cvmi, CodDescCon_cvmi, " &
                  "CAP_cvmi, ValBase_cvmi, PorcImposto_cvmi, ValImposto_cvmi) " &
                 "VALUES (" & empresa & ",'" & TextoSql(obra) & "'," & numContrato & "," & num & ",'" &
                 TextoSql(rs.Fields("CodDescCon_cvi").Value & "") & "','" &
                 TextoSql(rs.Fields("CAP_cvi").Value & "") & "'," & Str(Dbl(valor)) & ", " &
                 Str(Dbl(rs.Fields("PorcImposto_cvi").Value)) & "," & Str(Dbl(ArredN(Dbl(valor) * (Dbl(rs.Fields("PorcImposto_cvi").Value) / 100), 2))) & ")"

                rep.ExecuteSql(sql)

                rs.MoveNext()
            Loop

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Loads the whole contract row. The return expression is evaluated before Finally disposes the
    ''' repository.
    ''' </summary>
    Public Function BuscaContratoVenda(empresaSel As Integer, obra As String, numContrato As Integer) As Recordset

        Dim sql As New StringBuilder
        Dim rep As New ContratoVenda

        Try
            With sql
                .AppendLine(" SELECT *")
                .AppendLine("   FROM Contratovenda")
                .AppendLine(String.Format("   WHERE Empresa_conv = {0}", empresaSel))
                .AppendLine(String.Format("   AND Obra_conv = '{0}'", TextoSql(obra)))
                .AppendLine(String.Format("   AND NumContrato_conv = {0}", numContrato))

            End With

            Return rep.LoadSqlRecordset(sql.ToString)
        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function


    ''' <summary>
    ''' Returns the SQL for the contract's start and end dates. Nothing is executed here.
    ''' </summary>
    Public Function RetornaDataIniFimContrato(empresaSel As Integer, obra As String, numContrato As Integer) As String

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim sql As New StringBuilder
        sql.Append(" SELECT DataInicio_conv, DataFim_conv " & _
                " FROM ContratoVenda " & _
                " WHERE Empresa_conv     = " & empresaSel & _
                "   AND Obra_conv        ='" & TextoSql(obra) & "'" & _
                "   AND NumContrato_conv = " & numContrato)

        Return sql.ToString

    End Function

    ''' <summary>
    ''' Verifica se o produto não existe no contrato da obra (empresa)
    ''' </summary>
    ''' <param name="numProd">Número do Produto</param>
    Public Function ExisteProdutoContrato(numProd As Integer, empresa As Short, obra As String, numContrato As Integer) As Boolean

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim rep As New ProdutoContrato
        ' Returns True when the query on the product's four-part key gives a RecordCount above
        ' zero.
        Dim sql As New StringBuilder

        Try

            sql.Append("SELECT * FROM ProdutoContrato ")
            sql.Append(String.Format("WHERE NumProd_prdc = {0} ", numProd))
            sql.Append(String.Format("AND Empresa_prdc = {0} ", empresa))
            sql.Append(String.Format("AND Obra_prdc = '{0}' ", TextoSql(obra)))
            sql.Append(String.Format("AND NumContrato_prdc = {0} ", numContrato))

            Return (rep.ExecuteSql(sql.ToString)).RecordCount > 0

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Busca o preço unitário de um produto em um determinado contrato
    ''' </summary>
    ''' <param name="numProd">Número do Produto</param>
    ''' <returns>Preço Unitário do Produto neste contrato</returns>
    Public Function BuscaPrecoProdutoContrato(numProd As Integer, empresa As Short, obra As String, numContrato As Integer) As Double

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim rep As New ProdutoContrato
        ' Returns the unit price, or 0 when the product is not in the contract. A missing product
        ' and a price of zero therefore give the same result.
        Dim rs As Recordset
        Dim sql As New StringBuilder

        Try

            sql.Append("SELECT VlrUnit_prdc FROM ProdutoContrato ")
            sql.Append(String.Format("WHERE NumProd_prdc = {0} ", numProd))
            sql.Append(String.Format("AND Empresa_prdc = {0} ", empresa))
            sql.Append(String.Format("AND Obra_prdc = '{0}' ", TextoSql(obra)))
            sql.Append(String.Format("AND NumContrato_prdc = {0} ", numContrato))

            rs = rep.ExecuteSql(sql.ToString)

            If rs.EOF Then
                Return 0
            End If

            Return CDbl(rs.Fields("VlrUnit_prdc").Value)

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Verifica se o acompanhamento do contrato de vendas já existe
    ''' </summary>
    Public Function ExisteAcompanhamentoContratoVenda(empresa As Short, obra As String, numContrato As Integer, numAcomp As Integer) As Boolean

        ' Tests the tracking entry's four-part key by RecordCount, the same way
        ' ExisteProdutoContrato does.
        Dim rep As New AcompContratoVenda
        Dim sql As New StringBuilder

        Try

            sql.Append("SELECT * FROM AcompContratoVenda ")
            sql.Append(String.Format("WHERE  Empresa_acv = {0} ", empresa))
            sql.Append(String.Format("AND Obra_acv = '{0}' ", TextoSql(obra)))
            sql.Append(String.Format("AND NumContrato_acv = {0} ", numContrato))
            sql.Append(String.Format("AND NumAcomp_acv = {0} ", numAcomp))

            Return (rep.ExecuteSql(sql.ToString)).RecordCount > 0

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' Verifica se o município para o acompanhaneto é obrigatório
    ''' </summary>
    Public Function MunicipioAcompanhamentoEhObrigatorio(empresa As Short, obra As String, numContrato As Integer) As Boolean

        ' True only when the contract's MunicipioPorAcomp_conv equals 1. The first row is read
        ' without an EOF check, so the contract must exist.
        Dim rep As New ContratoVenda
        Dim sql As New StringBuilder

        Try

            sql.Append("SELECT MunicipioPorAcomp_conv FROM ContratoVenda ")
            sql.AppendLine(String.Format(" WHERE Empresa_conv = {0}", empresa))
            sql.AppendLine(String.Format(" AND Obra_conv = '{0}'", TextoSql(obra)))
            sql.AppendLine(String.Format(" AND NumContrato_conv = {0}", numContrato))

            If (rep.ExecuteSql(sql.ToString)).Fields("MunicipioPorAcomp_conv").Value = 1 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Verifica se o acompanhamento está bloqueando
    ''' </summary>
    Public Function ValidaStatusMedicao(empresa As Short, obra As String, contrato As Integer, medicao As Integer) As Double
        ' Returns the value of one measurement's products whose billing row has no sale yet, as
        ' the sum of quantity times contract unit price. For example, 3 × 10 plus 2 × 5 gives 40.
        Dim rep As New ProdutoContrato
        Try
            Dim rs As New Recordset
            Dim sql As New StringBuilder

            sql.AppendLine("SELECT SUM(QtdeMedida_apm * VlrUnit_prdc) AS TotalNaoMedido")
            sql.AppendLine("FROM AcompProdMedicao")
            sql.AppendLine("INNER JOIN ProdutoContrato")
            sql.AppendLine("ON ProdutoContrato.Empresa_prdc = AcompProdMedicao.Empresa_apm")
            sql.AppendLine("   AND ProdutoContrato.Obra_prdc = AcompProdMedicao.Obra_apm")
            sql.AppendLine("   AND ProdutoContrato.NumContrato_prdc = AcompProdMedicao.NumContrato_apm")
            sql.AppendLine("   AND ProdutoContrato.NumProd_prdc = AcompProdMedicao.NumProd_apm")
            sql.AppendLine("INNER JOIN PrdSrv")
            sql.AppendLine("   ON PrdSrv.NumProd_psc = ProdutoContrato.NumProd_prdc")
            sql.AppendLine("INNER JOIN ContratoVendaMedicaoFaturado")
            sql.AppendLine("   ON ContratoVendaMedicaoFaturado.Empresa_cvmf = AcompProdMedicao.Empresa_apm")
            sql.AppendLine("   AND ContratoVendaMedicaoFaturado.Obra_cvmf = AcompProdMedicao.Obra_apm")
            sql.AppendLine("   AND ContratoVendaMedicaoFaturado.NumContrato_cvmf = AcompProdMedicao.NumContrato_apm")
            sql.AppendLine("   AND ContratoVendaMedicaoFaturado.NumCvm_cvmf = AcompProdMedicao.NumCvm_apm")
            ' Joining on Num_cvmf = NumCvmf_apm ties each product row to the billing row it was
            ' written against, which is row 1 in GravarMedicao.
            sql.AppendLine("   AND ContratoVendaMedicaoFaturado.Num_cvmf = AcompProdMedicao.NumCvmf_apm")
            sql.AppendLine(String.Format("WHERE Empresa_apm = {0}", empresa))
            sql.AppendLine(String.Format("   AND Obra_apm = '{0}'", TextoSql(obra)))
            sql.AppendLine(String.Format("   AND NumContrato_apm = {0}", contrato))
            sql.AppendLine(String.Format("   AND NumCvm_apm = {0}", medicao))
            sql.AppendLine("   AND NumVenda_cvmf IS NULL")

            rs = rep.LoadSqlRecordset(sql.ToString)

            ' An aggregate without GROUP BY returns one row even when nothing matches, with a null
            ' sum. That null is what gets passed to Dbl, and the EOF branch is a fallback.
            If Not rs.EOF Then
                Return Dbl(rs.Fields("TotalNaoMedido").Value)
            Else
                Return 0.0
            End If
        Catch
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function

#Region "Relatório de Medição"
    ''' <summary>
    ''' Returns the measurement header with contract, type and sales-site data. There is one row per
    ''' product row of the measurement, so the header values repeat.
    ''' </summary>
    Public Function RetornaConsultaMedicao(empresa As Short, obra As String, contrato As Integer, medicao As Integer) As String

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT Empresa_cvm, Obra_cvm, NumContrato_cvm, Num_cvm, CodTipCon_cvm, NumMedicao_cvm, Parte_cvm,")
        sql.AppendLine("NumProcesso_cvm, DataMedicao_cvm, DataRecebimento_cvm, DataIni_cvm, DataFim_cvm, Status_cvm,")
        sql.AppendLine("Obs_cvm, DataCad_cvm, UsrCad_cvm, UsrAprov_cvm, DataAprov_cvm, Objeto_conv, Descr_Tm, ObraVenda_acv,")
        sql.AppendLine("UtilizarCodServicoFiscal_cvm, MunicipioPorAcomp_cvm, codCli_conv")
        sql.AppendLine("FROM ContratoVendaMedicao")
        sql.AppendLine("INNER JOIN AcompProdMedicao")
        sql.AppendLine("ON AcompProdMedicao.Empresa_apm         = ContratoVendaMedicao.Empresa_cvm")
        sql.AppendLine("   AND AcompProdMedicao.Obra_apm        = ContratoVendaMedicao.Obra_cvm")
        sql.AppendLine("   AND AcompProdMedicao.NumContrato_apm = ContratoVendaMedicao.NumContrato_cvm")
        sql.AppendLine("   AND AcompProdMedicao.NumCvm_apm      = ContratoVendaMedicao.Num_cvm")
        sql.AppendLine("INNER JOIN AcompContratoVenda")
        sql.AppendLine("ON AcompContratoVenda.Empresa_acv = AcompProdMedicao.Empresa_apm")
        sql.AppendLine("   AND AcompContratoVenda.Obra_acv = AcompProdMedicao.Obra_apm")
        sql.AppendLine("   AND AcompContratoVenda.NumContrato_acv = AcompProdMedicao.NumContrato_apm")
        sql.AppendLine("   AND AcompContratoVenda.NumAcomp_acv = AcompProdMedicao.NumAcomp_apm")
        sql.AppendLine("INNER JOIN ContratoVenda")
        sql.AppendLine("ON Empresa_conv = Empresa_cvm")
        sql.AppendLine("   AND Obra_conv = Obra_cvm")
        sql.AppendLine("   AND NumContrato_conv =  NumContrato_cvm")
        ' LEFT JOIN because GravarMedicao writes CodTipCon_cvm as null. In that case Descr_Tm
        ' comes back null and the header row is still returned.
        sql.AppendLine("LEFT JOIN TipoMedicao")
        sql.AppendLine("ON Cod_tm = CodTipCon_cvm")
        sql.AppendLine(String.Format("WHERE Empresa_cvm = {0}", empresa))
        sql.AppendLine(String.Format("  AND Obra_cvm = '{0}'", TextoSql(obra)))
        sql.AppendLine(String.Format("  AND NumContrato_cvm = {0}", contrato))
        sql.AppendLine(String.Format("  AND Num_cvm = {0}", medicao))

        Return sql.ToString

    End Function

    Public Function RetornaConsultaItensMedicao(empresa As Short, obra As String, contrato As Integer,
                                                medicao As Integer, usaServicoFiscal As Boolean,
                                                usaMunicipioPorAcomp As Boolean) As String

        Dim sql As New StringBuilder

        'Ajuste para Controle de Medição por Serviço Fiscal
        With sql
            ' One row per tracked product of the measurement. ValorTotal is quantity times
            ' contract unit price, for example 4 × 12.5 = 50. ISNULL gives 0 or '' when no service
            ' code, municipality, city or CSRF code is linked.
            .AppendLine("SELECT DISTINCT Empresa_apc, Obra_apc, ObraVenda_acv, NumContrato_apc, NumProd_apc, descricao_psc,")
            .AppendLine("Unidade_psc, NumAcomp_apc, QtdeAcomp_apc, VlrUnit_prdc, QtdeAcomp_apc * VlrUnit_prdc AS ValorTotal,")
            .AppendLine("ISNULL(NumCsf_psc, 0) AS NumCsf_psc, ISNULL(MunicipioAcomp_acv, 0) AS MunicipioAcomp_acv, ISNULL(Desc_cid, '') AS Desc_cid,")
            .AppendLine("ISNULL(CodigoCsrf_csf, '') AS CodigoCsrf_csf")
            .AppendLine("FROM AcompProdContrato")
            .AppendLine("INNER JOIN AcompProdMedicao")
            .AppendLine("   ON AcompProdMedicao.Empresa_apm      = AcompProdContrato.Empresa_apc")
            .AppendLine("   AND AcompProdMedicao.Obra_apm        = AcompProdContrato.Obra_apc")
            .AppendLine("   AND AcompProdMedicao.NumContrato_apm = AcompProdContrato.NumContrato_apc")
            .AppendLine("   AND AcompProdMedicao.NumProd_apm     = AcompProdContrato.NumProd_apc")
            .AppendLine("   AND AcompProdMedicao.NumAcomp_apm    = AcompProdContrato.NumAcomp_apc")
            .AppendLine("INNER JOIN ProdutoContrato")
            .AppendLine("   ON ProdutoContrato.Empresa_prdc      = AcompProdContrato.Empresa_apc")
            .AppendLine("   AND ProdutoContrato.Obra_prdc        = AcompProdContrato.Obra_apc")
            .AppendLine("   AND ProdutoContrato.NumContrato_prdc = AcompProdContrato.NumContrato_apc")
            .AppendLine("   AND ProdutoContrato.NumProd_prdc     = AcompProdContrato.NumProd_apc")
            .AppendLine("INNER JOIN AcompContratoVenda")
            .AppendLine("   ON AcompContratoVenda.Empresa_acv      = AcompProdContrato.Empresa_apc")
            .AppendLine("   AND AcompContratoVenda.Obra_acv        = AcompProdContrato.Obra_apc")
            .AppendLine("   AND AcompContratoVenda.NumContrato_acv = AcompProdContrato.NumContrato_apc")
            .AppendLine("   AND AcompContratoVenda.NumAcomp_acv    = AcompProdContrato.NumAcomp_apc")
            .AppendLine("LEFT JOIN Cidades")
            .AppendLine("   ON Cidades.Num_cid = AcompContratoVenda.MunicipioAcomp_acv")
            .AppendLine("INNER JOIN PrdSrv")
            .AppendLine("   ON PrdSrv.NumProd_psc = AcompProdContrato.NumProd_apc")
            .AppendLine("LEFT JOIN CodigoServicoFiscal")
            .AppendLine("   ON CodigoServicoFiscal.Num_csf = PrdSrv.NumCsf_psc")
            .AppendLine(String.Format("WHERE Empresa_apc = {0}", empresa))
            .AppendLine(String.Format("  AND Obra_apc = '{0}'", TextoSql(obra)))
            .AppendLine(String.Format("  AND NumContrato_apc = {0}", contrato))
            .AppendLine(String.Format("  AND NumCvm_apm = {0}", medicao))

            ' With service codes in use, products without a NumCsf_psc are dropped from the
            ' result.
            If usaServicoFiscal Then
                .AppendLine("  AND PrdSrv.NumCsf_psc IS NOT NULL")
            End If

            ' With a municipality per tracking entry, entries without one are dropped.
            If usaMunicipioPorAcomp Then
                .AppendLine("  AND MunicipioAcomp_acv IS NOT NULL")
            End If

        End With

        Return sql.ToString

    End Function


    Public Function RetornaConsultaImpostosMedicao(empresa As Short, obra As String, contrato As Integer, medicao As Integer) As String

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim sql As New StringBuilder

        ' Lists the tax rows GravarMedicao stored for the measurement, with the description of
        ' each discount code.
        sql.AppendLine("SELECT CodDescCon_cvmi, Descr_DescCon, PorcImposto_cvmi, ValBase_cvmi, ValImposto_cvmi, CAP_cvmi")
        sql.AppendLine("FROM ContratoVendaMedicaoImposto")
        sql.AppendLine("INNER JOIN DescontoContrato")
        sql.AppendLine("ON DescontoContrato.Cod_DescCon = ContratoVendaMedicaoImposto.CodDescCon_cvmi")
        sql.AppendLine(String.Format("WHERE Empresa_cvmi = {0}", empresa))
        sql.AppendLine(String.Format("  AND Obra_cvmi = '{0}'", TextoSql(obra)))
        sql.AppendLine(String.Format("  AND NumContrato_cvmi = {0}", contrato))
        sql.AppendLine(String.Format("  AND NumCvm_cvmi = {0}", medicao))

        Return sql.ToString

    End Function

    Public Function ConsultarVendasDoContrato(empresa As Short, obra As String, venda As Integer) As Recordset

        Dim rep As New ContratoVendaMedicao
        Dim rs As New Recordset

        Try

            ' The derived table finds the measurements billed to the given sale (company, sales
            ' site in obra, and sale number). The outer query then returns every billing row of
            ' those same measurements that has a sale, keeping only measurements flagged to use
            ' the service code. Other sales sharing a measurement with the given one are therefore
            ' listed too.
            Dim sql As String = String.Format(
                "SELECT ContratoVendaMedicaoFaturado.Empresa_cvmf, ContratoVendaMedicaoFaturado.Obra_cvmf, ContratoVendaMedicaoFaturado.NumContrato_cvmf, 
                                  ContratoVendaMedicaoFaturado.NumCvm_cvmf, ContratoVendaMedicaoFaturado.ObraVenda_cvmf, ContratoVendaMedicaoFaturado.NumVenda_cvmf, 
                                  UtilizarCodServicoFiscal_conv
                                  FROM ContratoVendaMedicaoFaturado
                                  INNER JOIN (
                                  			  SELECT Empresa_cvmf, Obra_cvmf, NumContrato_cvmf, NumCvm_cvmf, NumVenda_cvmf, ObraVenda_cvmf
                                  			  FROM ContratoVendaMedicaoFaturado
                                  			  WHERE ContratoVendaMedicaoFaturado.Empresa_cvmf = {0}
                                  			     AND ContratoVendaMedicaoFaturado.ObraVenda_cvmf = '{1}'
                                  			     AND ContratoVendaMedicaoFaturado.NumVenda_cvmf  = {2}
                                  ) AS ContratoVendaAtual
                                     ON ContratoVendaAtual.Empresa_cvmf = ContratoVendaMedicaoFaturado.Empresa_cvmf
                                     AND ContratoVendaAtual.Obra_cvmf = ContratoVendaMedicaoFaturado.Obra_cvmf
                                     AND ContratoVendaAtual.NumCvm_cvmf = ContratoVendaMedicaoFaturado.NumCvm_cvmf
                                     AND ContratoVendaAtual.NumContrato_cvmf = ContratoVendaMedicaoFaturado.NumContrato_cvmf
                                  INNER JOIN ContratoVenda
                                     ON ContratoVenda.Empresa_conv = ContratoVendaMedicaoFaturado.Empresa_cvmf
                                     AND ContratoVenda.Obra_conv = ContratoVendaMedicaoFaturado.Obra_cvmf
                                     AND ContratoVenda.NumContrato_conv = ContratoVendaMedicaoFaturado.NumContrato_cvmf
                                  INNER JOIN ContratoVendaMedicao
                                     ON ContratoVendaMedicao.Empresa_cvm = ContratoVendaMedicaoFaturado.Empresa_cvmf
                                     AND ContratoVendaMedicao.Obra_cvm = ContratoVendaMedicaoFaturado.Obra_cvmf
                                     AND ContratoVendaMedicao.Num_cvm = ContratoVendaMedicaoFaturado.NumCvm_cvmf
                                     AND ContratoVendaMedicao.NumContrato_cvm = ContratoVendaMedicaoFaturado.NumContrato_cvmf
                                  WHERE ContratoVendaMedicaoFaturado.ObraVenda_cvmf IS NOT NULL
                                     AND ContratoVendaMedicaoFaturado.NumVenda_cvmf IS NOT NULL
                                     AND UtilizarCodServicoFiscal_cvm = 1", empresa, TextoSql(obra), venda)

            Return rep.LoadSqlRecordset(sql)

        Catch ex As Exception
            Throw
        Finally
            rep.Dispose()
        End Try

    End Function

    Public Function RetornaConsultaMedicoesDoContrato(empresa As Short, obra As String, numContrato As Integer) As String

        'Ajuste para Controle de Medição por Serviço Fiscal
        Dim sql As New StringBuilder
        ' Returns the contract's measurements whose header has UtilizarCodServicoFiscal_cvm = 1.
        sql.AppendLine("SELECT Empresa_cvm, Obra_cvm, NumContrato_cvm, Num_cvm")
        sql.AppendLine("FROM contratovendaMedicao")
        sql.AppendLine("INNER JOIN ContratoVenda")
        sql.AppendLine("ON ContratoVenda.NumContrato_conv = NumContrato_cvm")
        sql.AppendLine("AND ContratoVenda.Empresa_conv = Empresa_cvm")
        sql.AppendLine("AND ContratoVenda.Obra_conv = Obra_cvm")
        sql.AppendLine(String.Format("WHERE Empresa_cvm = {0} AND Obra_cvm = '{1}'", empresa, TextoSql(obra)))
        sql.AppendLine(String.Format("AND NumContrato_cvm = {0}", numContrato))
        sql.AppendLine("AND UtilizarCodServicoFiscal_cvm = 1")

        Return sql.ToString

    End Function


#End Region

    ''' <summary>
    ''' Prepara um texto para uso dentro de um literal SQL entre aspas simples
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        ' Nothing is returned unchanged. Any other text has each single quote doubled, so d'agua
        ' becomes d''agua and stays inside a quoted SQL literal.
        If valor Is Nothing Then Return valor
        Return valor.Replace("'", "''")
    End Function


#Region "Dispose"

    ''' <summary>
    ''' Set by the first Dispose call. No other member reads or writes it.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' There is nothing to release, so the branch is empty and the flag is set on every call.
        If Not Me.disposedValue Then

        End If

        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Follows the standard pattern: dispose with disposing True, then tell the garbage
        ' collector not to run a finalizer for this instance.
        GC.SuppressFinalize(Me)
    End Sub


#End Region
End Class
