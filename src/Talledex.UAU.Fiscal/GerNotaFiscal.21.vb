' Builds the SQL and reads the data needed to issue service invoices (NFS-e) from sales whose
' installments are tied to generated bank slips. It returns SQL text for a history insert,
' collects validation messages, loads recordsets of sales and installments, items and extra
' invoice text, and computes invoice amounts. The slip query returns the principal sale, company,
' site, sale number, ValorBoleto and ValDescontoImposto, which are the inputs the item query, the
' extra-info query and the value calculations take. None of the methods share state: each call
' builds its own StringBuilder and data access object.
Imports Talledex.UAU.Comp

Partial Public Class GerNotaFiscal

#Region "Método responsavel por gerar a string de insert para a tabela VinculoNotaVendaParcelaHist"
    ''' <summary>
    ''' Only returns the INSERT text for the link between an invoice and a sale installment and does
    ''' not run it. Integers go into the statement unquoted. String values have each single quote
    ''' doubled, so a site of O'B becomes 'O''B'. The date is formatted by FormatarDataBD with
    ''' False.
    ''' </summary>
    Public Function RetornarSqlIncluirVincNFVendaParcHist(ByVal numVhist As Integer, ByVal empresaVenda As Integer, ByVal numeroNF As Integer, ByVal obraVenda As String, ByVal numeroVenda As Integer, ByVal parcela As Integer, ByVal parcelaGeral As Integer,
                                                              ByVal tipoParcela As String, ByVal usuarioLogado As String, ByVal dataVenda As Date) As String
        Dim sqlV As New System.Text.StringBuilder
        Try
            ' Placeholder {9} has no quotes around it, so the text from FormatarDataBD is placed
            ' in the VALUES list exactly as returned. The placeholder order matches the column
            ' list, so column 4 takes numeroVenda and column 5 takes obraVenda even though the
            ' parameters come in the other order.
            sqlV.AppendLine(String.Format("INSERT INTO  VinculoNotaVendaParcelaHist (NumVhist_vnvp, Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp)
                          VALUES(  {0}, {1},   {2}, {3}, '{4}',  {5}, {6}, '{7}',   '{8}', {9} )", numVhist, empresaVenda, numeroNF, numeroVenda, Replace(obraVenda, "'", "''"), parcela, parcelaGeral, Replace(tipoParcela, "'", "''"), Replace(usuarioLogado, "'", "''"), MetodosGerais.FormatarDataBD(dataVenda, False)))

            Return sqlV.ToString()
        Catch ex As Exception
            ' Rethrows the caught exception with its original stack trace; every method in this
            ' class handles errors the same way.
            Throw
        End Try
    End Function
#End Region

#Region "Efetua validações necessárias para a emissão da nota fiscal."
    ''' <summary>
    ''' Runs three independent checks and collects one line per failed check, so the caller gets
    ''' every reason at once rather than only the first. An empty result means the sale passed every
    ''' check. The series and pending-maintenance messages carry the slip number, company, site and
    ''' sale. The permission message is whatever the permission object supplies.
    ''' </summary>
    Public Function ValidarNotaFiscalNaVenda(ByVal usuarioLogado As String, ByVal codEmpresa As Integer, ByVal obraVenda As String, ByVal numVenda As Integer, ByVal serieNf As String, ByVal boleto As String) As String
        Try
            Dim objGerPermissoes As New GerPermissoes
            Dim objValidacoesNF As New UAU.Fiscal.Validacoes.ValidacoesNotaFiscal
            Dim objValPermissao As New UAU.Comp.Seguranca.ValidadePermissao
            Dim sqlmotivos As New System.Text.StringBuilder
            'Checa se para a empresa logada foi informada a série para emissão da NFS-e
            If objValidacoesNF.FoiInformadoSerieNota(serieNf) = False Then
                sqlmotivos.AppendLine(String.Format("Banco|Nosso número:[{0}] Empresa:[{1}] Obra:[{2}] Venda:[{3}] Motivo: [A série para emissão da NFS-e não foi configurada no cadastro de empresas, aba fiscal.]", boleto, codEmpresa, obraVenda, numVenda))
            End If

            'Checa se a venda possui manutenção pendente.
            If objValidacoesNF.SeVendaPendente(codEmpresa, obraVenda, numVenda) = True Then
                sqlmotivos.AppendLine(String.Format("Banco|Nosso número:[{0}] Empresa:[{1}] Obra:[{2}] Venda:[{3}] Motivo: [A venda possui manutenção pendente.]", boleto, codEmpresa, obraVenda, numVenda))
            End If

            'Checa se o usuário tem permissão ao documento fiscal
            objValPermissao = objGerPermissoes.UsuarioPossuiPermissao(usuarioLogado, CShort(codEmpresa), obraVenda, "CLDOCFISC", EnumPermissaoUAU.Consulta)
            If objValPermissao.TemPermissao = False Then
                sqlmotivos.AppendLine(objValPermissao.MensValidacao)
            End If

            ' Lines are separated by the newline that AppendLine adds after each one, so a
            ' non-empty result also ends with a newline.
            Return sqlmotivos.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Busca as vendas que possuem parcelas bloquedas por terem seus boletos gerados"
    ''' <summary>
    ''' Lists the installments of active sales (Atividade_ven = 1 with NumCsf_ven &gt; 0) that are
    ''' paid by the slips named in chaveBoleto. The key string goes to Fn_ListEmpObr with a comma
    ''' separator, and that function's Empresa and obra columns are matched to the slip's bank and
    ''' its own number. When VendasVinculo holds a row linking the sale, the linked sale becomes the
    ''' principal. Otherwise the sale is its own principal. The NFS-e series comes from the
    ''' principal's company and is '' when it has no EmpFiscal row.
    ''' </summary>
    Public Function BuscarVendasEParcelasPelaChaveDoBoleto(ByVal chaveBoleto As String) As UAUADODB.Recordset
        Dim objRst As New UAUADODB.Recordset
        Dim sqlV As New System.Text.StringBuilder
        Dim objDal As New DAL.SqlClientEntity
        Try
            ' The chaveBoleto output column is the bank and the slip number joined by a pipe, for
            ' example bank 1 and slip 250 give 1|250. Ordering by principal sale and then sale
            ' number keeps the rows of one principal sale next to each other.
            sqlV.AppendLine(String.Format("
            SELECT TabVendaPrincipal.chaveBoleto, TabVendaPrincipal.EmpresaVendaPrincipal,  TabVendaPrincipal.ObraVendaPrincipal,   
                   TabVendaPrincipal.VendaPrincipal, TabVendaPrincipal.ValDoc_Bol AS ValorBoleto, TabVendaPrincipal.ValDescontoImposto_prc AS ValDescontoImposto,
                   ISNULL(EmpFiscal.SerieNFSaidaServ_efisc, '') AS SerieNFSaidaServ, 
                   TabVendaPrincipal.Cliente_ven AS ClienteVenda, TabVendaPrincipal.Num_ven As NumVenda, TabVendaPrincipal.Empresa_ven AS EmpresaVenda, 
                       TabVendaPrincipal.Obra_Ven AS ObraVenda, TabVendaPrincipal.NumCsf_ven As NumCsf, TabVendaPrincipal.Data_Prc AS DataVencimento, TabVendaPrincipal.Atividade_ven As Atividade,
                   Tipo_Prc, NumParcGer_Prc, NumParc_Prc
         FROM (

               SELECT (CAST(Boleto.Banco_Bol AS VARCHAR)  + '|' + CAST(Boleto.SeuNum_Bol AS VARCHAR) ) AS chaveBoleto, 
                     ISNULL(VendasVinculo.Empresa_vvc, Vendas.Empresa_ven) EmpresaVendaPrincipal, 
                     ISNULL(VendasVinculo.Obra_vvc, Vendas.Obra_Ven) ObraVendaPrincipal, 
                     ISNULL(VendasVinculo.NumVend_vvc, Vendas.Num_ven) VendaPrincipal,
                     Boleto.ValDoc_Bol,
                       ContasReceber.ValDescontoImposto_prc, ContasReceber.Data_Prc,
                     Vendas.Cliente_ven, Vendas.Num_ven, Vendas.Empresa_ven, Vendas.Obra_Ven,  Vendas.NumCsf_ven, Vendas.Atividade_ven,
                     ContasReceber.Tipo_Prc, ContasReceber.NumParcGer_Prc, ContasReceber.NumParc_Prc 
               FROM Boleto WITH(NOLOCK)
               INNER JOIN RecebAuto WITH(NOLOCK)
                   ON Boleto.SeuNum_Bol     = RecebAuto.SeuNum_Rea 
                       AND Boleto.Banco_Bol = RecebAuto.Banco_Rea
               INNER JOIN Vendas WITH(NOLOCK)
                   ON RecebAuto.Empresa_rea     = Vendas.Empresa_ven
                   AND RecebAuto.ObraPrc_Rea    = Vendas.Obra_Ven 
                   AND RecebAuto.NumVendPrc_Rea = Vendas.Num_Ven
               LEFT JOIN ( 
                  SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) 
               ) VendasVinculo 
                  ON VendasVinculo.EmpresaLink_vvc = Vendas.Empresa_ven 
                  AND VendasVinculo.ObraLink_vvc = Vendas.Obra_ven 
                  AND VendasVinculo.NumVendLink_vvc = Vendas.Num_ven 
               INNER JOIN ContasReceber WITH(NOLOCK)
                   ON  RecebAuto.Empresa_rea           = ContasReceber.Empresa_prc
                       AND RecebAuto.ObraPrc_Rea       = ContasReceber.Obra_Prc
                       AND RecebAuto.NumVendPrc_Rea    = ContasReceber.NumVend_prc
                       AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc
                       AND RecebAuto.TipoPrc_Rea       = ContasReceber.Tipo_Prc
                       AND RecebAuto.NumParcPrc_Rea    = ContasReceber.NumParc_Prc 
               INNER JOIN Fn_ListEmpObr('{0}', ',') AS BoletoGerado
                   ON  BoletoGerado.Empresa = RecebAuto.Banco_Rea
                       AND BoletoGerado.obra = Boleto.SeuNum_Bol 
               WHERE Vendas.Atividade_ven = 1 AND Vendas.NumCsf_ven > 0
         ) TabVendaPrincipal
             LEFT JOIN EmpFiscal WITH(NOLOCK) ON EmpFiscal.Empresa_efisc =  TabVendaPrincipal.EmpresaVendaPrincipal
         ORDER BY  TabVendaPrincipal.VendaPrincipal, TabVendaPrincipal.Num_Ven
                         ", Replace(chaveBoleto, "'", "''")))
            objRst = objDal.LoadSqlRecordset(sqlV.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return objRst
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Busca os itens da venda que compoem a nota fiscal"
    ''' <summary>
    ''' Loads the invoice items of one sale from ItensVenda and ItensRecebidas together, each joined
    ''' to its product in PrdSrv. UNION drops rows that are identical in every selected column, so
    ''' an item present in both tables with the same values comes back once. Items whose product has
    ''' no PrdSrv row are excluded by the inner join.
    ''' </summary>
    Public Function BuscarVendasEItensVendaNF(ByVal empresaVenda As Integer, ByVal obraVenda As String, ByVal numVenda As Integer) As UAUADODB.Recordset
        Dim objRst As New UAUADODB.Recordset
        Dim sqlV As New System.Text.StringBuilder
        Dim objDal As New DAL.SqlClientEntity
        Try
            ' McmItem carries NCM_psc, and NumToinf_psc keeps its own name. That column is the key
            ' BuscarOutrasInformacoesNF uses to find a product's extra invoice text.
            sqlV.AppendLine(String.Format("
                             SELECT  PrdSrv.NumProd_psc AS CodItem, PrdSrv.Descricao_psc AS DescrItem, 
                                  PrdSrv.Unidade_psc AS UnidItem, PrdSrv.NumApi_psc AS NumApiItem,
                                  PrdSrv.NumToinf_psc, ItensAReceberRecebidas.PorcentItem_Itv AS PorcentItem,
                                  PrdSrv.CEST_psc AS CESTItem, PrdSrv.NCM_psc AS McmItem,
                                  ItensAReceberRecebidas.PrecoProc_Itv As ValorItem, 
                                  ItensAReceberRecebidas.Qtde_Itv AS QtdeItem
                             FROM (
                                 SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, PorcentItem_itv , PrecoProc_Itv, Qtde_Itv 
                                 FROM ItensVenda  WITH(NOLOCK)
                                 UNION
                                 SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr, PorcentItem_itr , PrecoProc_itr, Qtde_itr
                                 FROM ItensRecebidas  WITH(NOLOCK)
                           )ItensAReceberRecebidas
                              INNER JOIN PrdSrv WITH(NOLOCK)
                                  ON ItensAReceberRecebidas.Produto_Itv = PrdSrv.NumProd_psc            
                             WHERE ItensAReceberRecebidas.Empresa_itv = {0} 
                                AND ItensAReceberRecebidas.Obra_Itv = '{1}' 
                                AND ItensAReceberRecebidas.NumVend_Itv = {2}
                          ", empresaVenda, Replace(obraVenda, "'", "''"), numVenda))
            objRst = objDal.LoadSqlRecordset(sqlV.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return objRst
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Busca as informações complementares da nota fiscal da venda principal"
    ''' <summary>
    ''' Loads the extra invoice text for one sale, restricted to installments paid by the slips in
    ''' chaveBoleto and to active sales with NumCsf_ven &gt; 0. Each item of the sale is combined
    ''' with each matched installment, so two items and three installments give six rows.
    ''' Mensagem_toinf is NULL for products without a TabOutrasInformacoesNF row because that join
    ''' is a left join.
    ''' </summary>
    Public Function BuscarOutrasInformacoesNF(ByVal empresaVenda As Integer, ByVal obraVenda As String, ByVal numVenda As Integer, ByVal chaveBoleto As String) As UAUADODB.Recordset
        Dim objRst As New UAUADODB.Recordset
        Dim sqlV As New System.Text.StringBuilder
        Dim objDal As New DAL.SqlClientEntity
        Try
            ' The filter columns Empresa_ven, OBRA_VEN and Num_Ven come from Vendas, so the sale
            ' parameters here must identify the sale itself, not the principal it may be linked
            ' to.
            sqlV.AppendLine(String.Format("
            SELECT TabOutrasInformacoesNF.Mensagem_toinf, ContasReceber.NumParc_prc,   ContasReceber.DataPror_Prc, ItensAReceberRecebidas.PorcentItem_Itv AS PorcentItem,
            ItensAReceberRecebidas.Qtde_Itv AS QtdeItem, ItensAReceberRecebidas.PrecoProc_Itv AS PrecoProcItem, ContasReceber.TotParc_Prc AS TotalParcelas
            FROM Boleto WITH(NOLOCK)
            INNER JOIN RecebAuto WITH(NOLOCK)
                ON Boleto.SeuNum_Bol     = RecebAuto.SeuNum_Rea 
                    AND Boleto.Banco_Bol = RecebAuto.Banco_Rea
            INNER JOIN (
                        SELECT Empresa_itv, NumVend_Itv, Obra_Itv, Produto_Itv, CodPerson_Itv, PorcentItem_itv ,Qtde_Itv, PrecoProc_Itv
                        FROM ItensVenda  WITH(NOLOCK)
                        UNION
                        SELECT Empresa_itr, NumVend_Itr, Obra_Itr, Produto_Itr, CodPerson_Itr, PorcentItem_itr ,Qtde_Itr, PrecoProc_Itr
                        FROM ItensRecebidas  WITH(NOLOCK)
                      )ItensAReceberRecebidas
                ON RecebAuto.Empresa_rea     = ItensAReceberRecebidas.Empresa_itv 
                    AND RecebAuto.ObraPrc_Rea    = ItensAReceberRecebidas.Obra_Itv
                    AND RecebAuto.NumVendPrc_Rea = ItensAReceberRecebidas.NumVend_Itv          
                INNER JOIN PrdSrv WITH(NOLOCK)
                    ON ItensAReceberRecebidas.Produto_Itv = PrdSrv.NumProd_psc 
            LEFT JOIN TabOutrasInformacoesNF 
                ON PrdSrv.NumToinf_psc = TabOutrasInformacoesNF.Num_toinf 
               INNER JOIN Vendas WITH(NOLOCK)
                ON RecebAuto.Empresa_rea     = Vendas.Empresa_ven
                    AND RecebAuto.ObraPrc_Rea    = Vendas.Obra_Ven 
                    AND RecebAuto.NumVendPrc_Rea = Vendas.Num_Ven 				   
            INNER JOIN ContasReceber WITH(NOLOCK)
                ON  RecebAuto.Empresa_rea           = ContasReceber.Empresa_prc
                    AND RecebAuto.ObraPrc_Rea       = ContasReceber.Obra_Prc
                    AND RecebAuto.NumVendPrc_Rea    = ContasReceber.NumVend_prc
                    AND RecebAuto.NumParcGerPrc_Rea = ContasReceber.NumParcGer_Prc
                    AND RecebAuto.TipoPrc_Rea       = ContasReceber.Tipo_Prc
                    AND RecebAuto.NumParcPrc_Rea    = ContasReceber.NumParc_Prc   
             INNER JOIN Fn_ListEmpObr('{0}', ',') AS BoletoGerado
                   ON  BoletoGerado.Empresa = RecebAuto.Banco_Rea
                       AND BoletoGerado.obra = Boleto.SeuNum_Bol 
             WHERE Vendas.Atividade_ven = 1  AND NumCsf_ven > 0
                AND Empresa_ven = {1} AND OBRA_VEN = '{2}' AND Num_Ven = {3}			
            ", Replace(chaveBoleto, "'", "''"), empresaVenda, Replace(obraVenda, "'", "''"), numVenda))
            objRst = objDal.LoadSqlRecordset(sqlV.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
            Return objRst
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region
    ''' <summary>
    ''' When the slip amount is positive, the invoice amount is the slip amount plus the tax
    ''' discount, rounded to two places by ArredN. For example, 980.25 plus 19.75 gives 1000.00.
    ''' When the slip amount is zero or negative, it is returned unchanged and the discount is
    ''' ignored.
    ''' </summary>
    Public Function CalculaValorDaNota(ByVal valorBoleto As Double, ByVal valorDescontoImposto As Double) As Double
        Dim newvalorBoleto As Double = valorBoleto

        Try
            If valorBoleto > 0 Then
                newvalorBoleto = MetodosGerais.ArredN(valorBoleto + valorDescontoImposto, 2)
            End If

            Return newvalorBoleto
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds up ValDescontoImposto from the current row to the end of the recordset and rounds to
    ''' two places after each addition. For example, 1.10 and 2.20 give 3.30. Every remaining row is
    ''' counted, whatever sale or slip it belongs to, so the caller must position the recordset (or
    ''' filter it) to the rows it wants.
    ''' </summary>
    Public Function CalculaValorTotalDescontoBoleto(ByVal objVendaPrincipal As UAUADODB.Recordset) As Double
        Dim valorImpostoBoleto As Double = 0.0


        Try
            ' Saves the starting row so the caller's cursor is where it was after the sum has
            ' moved the recordset to EOF.
            Dim proximaPosicao As Integer = objVendaPrincipal.AbsolutePosition
            Do While Not objVendaPrincipal.EOF
                valorImpostoBoleto = MetodosGerais.ArredN(valorImpostoBoleto + objVendaPrincipal.Fields("ValDescontoImposto").Value, 2)
                objVendaPrincipal.MoveNext()
            Loop
            ' Restores the saved position, so the caller can go on reading from the same row it
            ' was on before the call.
            objVendaPrincipal.AbsolutePosition = proximaPosicao

            Return valorImpostoBoleto
        Catch
            Throw
        End Try
    End Function

End Class
