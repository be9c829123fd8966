' Builds SQL text over the sales tables for the GerVenda class and, in most methods, runs it
' through ADO recordsets. The tasks are finding the sales tied to a given sale by cession or
' rescission, producing reusable receivable-total expressions, listing cession-of-rights history,
' and approving a pending sale maintenance. Caller values are inlined into the SQL text: string
' quotes are doubled, and numeric text is normalised by ValorInteiroSql. Approval runs inside the
' thread's shared TransactionMgr transaction, and for type 8 it is gated by
' ExisteItemEscrituradoNaVenda. TotalRecebidas is built by concatenating the other two Total
' expressions.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.GestaoArmazenamentos.Comp
Imports Talledex.UAU.ConfigInadimplencia.Comp
Imports Talledex.UAU.Pessoas
Imports Talledex.UAU.Infra

Partial Public Class GerVenda

    ''' <summary>
    ''' Returns the sales linked to the given sale through VendasVinculo, each with its first item,
    ''' product description and unit. Tipo chooses the extra status filter: 0 keeps open sales, 1
    ''' keeps external sales with no rescission record, and 2 keeps external sales whose rescission
    ''' is still pending approval. Any other Tipo adds no filter at all.
    ''' </summary>
    Public Function ConsultarVendasVinculadasCessaoDistrato(ByVal Empresa As Integer, ByVal Obra As String, ByVal NumVenda As Integer, ByVal Tipo As Short) As Recordset
        Dim Sql As New StringBuilder
        Dim rs As Recordset
        Dim wDB As New SqlClientEntity
        Dim wVendasVinculadas As String

        Try
            ' The inner UNION tags each VendasVinculo row. Vinculo 0 marks a row where the given
            ' sale sits on the EmpresaLink/ObraLink/NumVendLink side, and Vinculo 1 marks a row
            ' where it sits on the Empresa/Obra/NumVend side.
            Sql.Append("Select * ")
            Sql.Append("  FROM (SELECT 0 AS Vinculo, VendasVinculo.* ")
            Sql.Append("          From VendasVinculo WITH(NOLOCK) ")
            Sql.Append("         Where EmpresaLink_vvc = " & Empresa & "")
            Sql.Append("           And ObraLink_vvc = '" & Replace(Obra, "'", "''") & "'")
            Sql.Append("           And NumVendLink_vvc = " & NumVenda & "")
            Sql.Append("         UNION ")
            Sql.Append("        Select 1 As Vinculo, VendasVinculo.* ")
            Sql.Append("          From VendasVinculo WITH(NOLOCK) ")
            Sql.Append("         Where Empresa_vvc = " & Empresa & " ")
            Sql.Append("           And Obra_vvc = '" & Replace(Obra, "'", "''") & "'")
            Sql.Append("           And NumVend_vvc = " & NumVenda & ") AS VendasVinc ")

            rs = wDB.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' When the sale has no link rows at all, the empty recordset from the first query is
            ' returned unchanged.
            If Not rs.EOF Then
                ' If the first row shows the given sale on the link side, the rows are reloaded
                ' for that row's Empresa_vvc/Obra_vvc/NumVend_vvc sale. Every sale linked to the
                ' same origin is then walked, not only the given one.
                If rs.Fields("Vinculo").Value = "0" Then
                    Sql.Clear()
                    Sql.Append("Select 1 As Vinculo, VendasVinculo.* ")
                    Sql.Append("  From VendasVinculo WITH(NOLOCK) ")
                    Sql.Append(" Where Empresa_vvc = " & rs.Fields("Empresa_vvc").Value & " ")
                    Sql.Append("   And Obra_vvc = '" & Replace(CStr(rs.Fields("Obra_vvc").Value), "'", "''") & "'")
                    Sql.Append("   And NumVend_vvc = " & rs.Fields("NumVend_vvc").Value)
                    rs = wDB.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
                End If

                wVendasVinculadas = ""

                ' After a reload, every row shares the same Empresa_vvc/Obra_vvc/NumVend_vvc, so
                ' the first row names the origin sale. It is listed only when it differs from the
                ' given sale.
                If Empresa <> rs.Fields("Empresa_vvc").Value Or Obra <> rs.Fields("Obra_vvc").Value Or NumVenda <> rs.Fields("NumVend_vvc").Value Then
                    wVendasVinculadas = rs.Fields("Empresa_vvc").Value & "-" & rs.Fields("Obra_vvc").Value & "/" & rs.Fields("NumVend_vvc").Value & ","
                End If

                ' Rewinds to the first row before the walk over the link columns, which adds each
                ' linked sale except the given one.
                rs.MoveFirst()

                Do While Not rs.EOF And Not rs.BOF
                    If Empresa <> rs.Fields("EmpresaLink_vvc").Value Or Obra <> rs.Fields("ObraLink_vvc").Value Or NumVenda <> rs.Fields("NumVendLink_vvc").Value Then
                        wVendasVinculadas = wVendasVinculadas & rs.Fields("EmpresaLink_vvc").Value & "-" & rs.Fields("ObraLink_vvc").Value & "/" & rs.Fields("NumVendLink_vvc").Value & ","
                    End If

                    rs.MoveNext()
                Loop

                ' Drops the trailing comma. For example, take input 1/OB1/10 with origin 1/OB1/5
                ' and links 10 and 12. The origin gives "1-OB1/5,", 10 is skipped and 12 adds
                ' "1-OB1/12,", so the result is "1-OB1/5,1-OB1/12".
                wVendasVinculadas = wVendasVinculadas.Substring(0, wVendasVinculadas.Length - 1)

                ' Sales and items are read from the union of the open tables (Vendas, ItensVenda)
                ' and the received tables (VendasRecebidas, ItensRecebidas), so closed sales are
                ' found too.
                Sql.Clear()
                Sql.Append("Select  Vendas.Empresa_ven,")
                Sql.Append("       Vendas.Obra_Ven,")
                Sql.Append("       Vendas.Num_Ven,")
                Sql.Append("       Vendas.TipoVenda_Ven,")
                Sql.Append("       Vendas.Status_Ven,")
                Sql.Append("       itens.Produto_Itv,")
                Sql.Append("       itens.Descricao_psc,")
                Sql.Append("       itens.Identificador_unid,")
                Sql.Append("       itens.NumPer_unid")
                Sql.Append("  FROM ")
                Sql.Append("      (")
                Sql.Append("    Select  Empresa_ven,")
                Sql.Append("           Obra_ven,")
                Sql.Append("           Num_ven,")
                Sql.Append("           TipoVenda_Ven,")
                Sql.Append("           Status_Ven,")
                Sql.Append("           IntExt_Ven")
                Sql.Append("    From Vendas WITH (NOLOCK)")
                Sql.Append("    UNION")
                Sql.Append("                        Select Empresa_vrec,")
                Sql.Append("           Obra_vrec,")
                Sql.Append("           Num_vrec,")
                Sql.Append("           TipoVenda_vrec,")
                Sql.Append("           Status_VRec,")
                Sql.Append("           IntExt_VRec")
                Sql.Append("    From VendasRecebidas WITH (NOLOCK)")
                Sql.Append(") AS Vendas")
                ' CROSS APPLY with TOP 1 yields at most one item row per sale, and a sale with no
                ' item is dropped. The LEFT JOIN on UnidadePer keeps items that have no matching
                ' unit.
                Sql.Append(" CROSS APPLY")
                Sql.Append("(")
                Sql.Append("    Select TOP 1")
                Sql.Append("           *")
                Sql.Append("    FROM")
                Sql.Append("    (")
                Sql.Append("        Select *")
                Sql.Append("        From ItensVenda WITH (NOLOCK)")
                Sql.Append("        UNION")
                Sql.Append("                                    Select *")
                Sql.Append("                                    From ItensRecebidas WITH (NOLOCK)")
                Sql.Append("    ) AS ItensVenda")
                Sql.Append("        INNER Join PrdSrv WITH (NOLOCK)")
                Sql.Append("            On ItensVenda.Produto_Itv = PrdSrv.NumProd_psc")
                Sql.Append("        Left Join UnidadePer WITH (NOLOCK)")
                Sql.Append("            On ItensVenda.Empresa_itv = UnidadePer.Empresa_unid")
                Sql.Append("               And ItensVenda.Produto_Itv = UnidadePer.Prod_unid")
                Sql.Append("               And ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid")
                Sql.Append("    WHERE ItensVenda.Empresa_itv = Vendas.Empresa_ven")
                Sql.Append("          And ItensVenda.Obra_Itv = Vendas.Obra_Ven")
                Sql.Append("          And ItensVenda.NumVend_Itv = Vendas.Num_Ven")
                Sql.Append(") AS itens")
                Sql.Append("    Join")
                ' fn_ListEmpObrNum is given the "empresa-obra/numero," list built above, and the
                ' join keeps only the sales named in it.
                Sql.Append("      (Select * from fn_ListEmpObrNum('" & Replace(wVendasVinculadas, "'", "''") & "',',')) as listaVendas")
                Sql.Append("        On listaVendas.Empresa = Vendas.Empresa_ven")
                Sql.Append("           And listaVendas.Obra = Vendas.Obra_Ven")
                Sql.Append("           And listaVendas.Numero = Vendas.Num_Ven")
                If Tipo = 0 Then
                    Sql.Append("       where Vendas.TipoVenda_Ven in (0,4,5)")
                    Sql.Append("              And Vendas.Status_Ven in (0,3)")
                End If
                If Tipo = 1 Then
                    Sql.Append("       where Vendas.TipoVenda_Ven in (0,4,5)")
                    Sql.Append("              And Vendas.IntExt_Ven = 'E'")
                    Sql.Append("              And Vendas.Status_Ven != (4)")
                    Sql.Append("              and Not EXISTS (Select NULL")
                    Sql.Append("                                From VendaDistrato As dis")
                    Sql.Append("                               Where dis.Empresa_vdd = Vendas.Empresa_ven")
                    Sql.Append("                                 And dis.Obra_vdd = vendas.Obra_Ven")
                    Sql.Append("                                 And dis.NumVend_vdd = vendas.Num_Ven)")
                End If
                ' For Tipo 2 the inner join on VendaDistrato must come before the WHERE clause, so
                ' only sales with a rescission row whose StatusAprov_vdd is 0 survive.
                If Tipo = 2 Then
                    Sql.Append("  inner join VendaDistrato")
                    Sql.Append("          On VendaDistrato.Empresa_vdd = Vendas.Empresa_ven")
                    Sql.Append("         And VendaDistrato.Obra_vdd = Vendas.Obra_Ven")
                    Sql.Append("         And VendaDistrato.NumVend_vdd = Vendas.Num_Ven")
                    Sql.Append("       where Vendas.TipoVenda_Ven in (0,4,5)")
                    Sql.Append("              And Vendas.IntExt_Ven = 'E'")
                    Sql.Append("              And Vendas.Status_Ven != (4)")
                    Sql.Append("              And VendaDistrato.StatusAprov_vdd = 0")
                End If

                rs = wDB.LoadSqlRecordset(Sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)
            End If

            Return rs

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Calcular Total das contas a receber não confirmadas
    ''' </summary>
    ''' <param name="campo">Campo para retornar com alias</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalNaoConfimadoRecebidas(Optional campo As String = "") As String
        ' Each term of this SQL expression is a column of the Recebidas alias, so the calling
        ' query must expose a table or view under that name. Principal plus interest, corrections,
        ' surcharge, bill fee and fine, minus the four discount columns.
        Dim total As String = " ((   Recebidas.Valor_Rec                  
    + Recebidas.VlJurosParc_Rec            
    + Recebidas.VlCorrecao_Rec             
    + Recebidas.VlAcres_Rec                
    + Recebidas.VlTaxaBol_Rec              
    + Recebidas.VlMulta_Rec                
    + Recebidas.VlJuros_Rec                
    + Recebidas.VlCorrecaoAtr_Rec          
  ) 
  - 
  ( 
      Recebidas.VlDesconto_Rec             
    + Recebidas.ValDescontoCusta_Rec       
    + Recebidas.ValDescontoImposto_Rec     
    + Recebidas.ValDescontoCondicional_rec 
 )) "

        ' With an alias given, the function calls itself with no argument to get the bare
        ' expression, then appends " AS campo". The recursion ends because an empty campo skips
        ' this branch.
        If Trim(campo) <> "" Then total = TotalNaoConfimadoRecebidas() & " AS " & campo
        Return total
    End Function
    ''' <summary>
    '''  Calcular Total das contas a receber Confirmadas
    ''' </summary>
    ''' <param name="campo">Campo para retornar com alias</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalConfirmadoRecebidas(Optional campo As String = "") As String
        ' Mirrors TotalNaoConfimadoRecebidas over the Conf_ columns, using the same order of added
        ' and subtracted terms.
        Dim total As String = " ((   Recebidas.ValorConf_Rec                  
    + Recebidas.VlJurosParcConf_Rec            
    + Recebidas.VlCorrecaoConf_Rec             
    + Recebidas.VlAcresConf_Rec                
    + Recebidas.VlTaxaBolConf_Rec              
    + Recebidas.VlMultaConf_Rec                
    + Recebidas.VlJurosConf_Rec                
    + Recebidas.VlCorrecaoAtrConf_Rec          
  ) 
  - 
  ( 
      Recebidas.VlDescontoConf_Rec             
    + Recebidas.ValDescontoCustaConf_Rec       
    + Recebidas.ValDescontoImpostoConf_Rec     
    + Recebidas.ValDescontoCondicionalConf_rec 
 )) "

        ' Same alias pattern as in the unconfirmed total: the inner call without campo returns the
        ' bare expression.
        If Trim(campo) <> "" Then total = TotalConfirmadoRecebidas() & " AS " & campo
        Return total
    End Function
    ''' <summary>
    ''' Calcular Total das contas a receber
    ''' </summary>
    ''' <param name="campo">Campo para retornar com alias</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalRecebidas(Optional campo As String = "") As String
        ' Sums the unconfirmed and confirmed expressions in parentheses, so the result can be used
        ' as a single operand.
        Dim total As String = " (" & TotalNaoConfimadoRecebidas() & " + " & TotalConfirmadoRecebidas() & ") "
        ' Aliases only the outer sum, so the inner expressions never carry an AS clause that would
        ' break the SQL.
        If Trim(campo) <> "" Then total = TotalRecebidas() & " AS " & campo
        Return total
    End Function

    ''' <summary>
    ''' método montar a consulta de Cessão de Direitos.
    ''' </summary>
    ''' <param name="empresaObra"></param>
    ''' <param name="numeroVenda"></param>
    ''' <returns></returns>
    Public Function ConsultaCessaoDireito(empresaObra As String, numeroVenda As String) As String
        ' Returns the SQL text without running it. It lists cession-of-rights history
        ' (TipoMnt_vhist 8) with company and work descriptions. quantidade is always NULL.
        Try
            ' The first parameter is passed to fn_listempobr, separated by commas, and the inner
            ' join limits rows to the company/work pairs it yields.
            Dim sql As String = String.Format(" SELECT VendaHist.Empresa_vhist      AS codEmpresa, 
                   e.Desc_emp                   AS descEmpresa, 
                   VendaHist.Obra_vhist         AS codObra, 
                   o.descr_obr                  AS descObra, 
                   VendaHist.ValorTot_vhist     AS valorTotal, 
                   VendaHist.NumVend_vhist      AS numVenda, 
                   VendaHist.NumNovaVend_vhist  AS numNovaVenda, 
                   VendaHist.Num_vhist          AS numHistorico,
                   NULL                         AS quantidade,
                   VendaHist.UsrAprovacao_vhist AS usuarioAprovacao
            FROM   VendaHist 
                  INNER JOIN fn_listempobr('{0}', ',') 
                        ON  Empresa = VendaHist.Empresa_vhist 
                        AND Obra = VendaHist.Obra_vhist 
                   LEFT JOIN Pessoas            AS Vendedor 
                        ON  VendaHist.Vendedor_vhist = Vendedor.cod_pes 
                   LEFT JOIN Pessoas            AS Cliente 
                        ON  VendaHist.Cliente_vhist = Cliente.cod_pes 
                   LEFT JOIN Divulgacao 
                        ON  VendaHist.CodDvg_vhist = Divulgacao.Cod_dvg 
                   LEFT JOIN Finalidade 
                        ON  VendaHist.NumFin_vhist = Finalidade.Num_fin 
                   INNER JOIN Empresas          AS e 
                        ON  e.Codigo_emp = VendaHist.Empresa_vhist 
                   INNER JOIN Obras             AS o 
                        ON  o.cod_obr = VendaHist.Obra_vhist
                        AND o.Empresa_obr = VendaHist.Empresa_vhist
                        AND o.cod_obr = VendaHist.Obra_vhist
                   WHERE  TipoMnt_vhist = 8 ", Replace(empresaObra, "'", "''"))

            ' An empty numeroVenda lists every sale of the chosen pairs. Any other value must
            ' parse as an integer, or ValorInteiroSql throws before any SQL is returned.
            If numeroVenda <> "" Then
                sql &= String.Format("AND ( VendaHist.NumVend_vhist = {0} ) 
                          ", ValorInteiroSql(numeroVenda))
            End If
            ' The ORDER BY is appended last, after the optional sale filter, so that the filter
            ' stays part of the WHERE clause.
            sql &= "ORDER BY VendaHist.Empresa_vhist,                               
                               VendaHist.Obra_vhist, 
                               VendaHist.NumVend_vhist "

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Controle de aprovação da res. N° 307
    ''' </summary>
    ''' <param name="usuarioLogin">Login do usuário</param>
    ''' <param name="usuarioAprovacao">Login do usuário que aprovou</param>
    ''' <param name="blnAprova">Aprova/Não Aprova</param>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="numVenda">Número da venda</param>
    ''' <param name="numHistorico">Número de histórico</param>
    ''' <param name="tipoManut">Tipo da manunteção (1-Alt. vlr. item, 3-Alt. vlr. parcela, 6-Alt. paridade, 8-Cessão de direito, 9-Troca de unidade)</param>
    ''' <param name="msgRetorno">Mensagem de retorno caso necessário</param>
    ''' <returns>Resultado da execução (sucesso ou falha) e a(s) mensagem(s)</returns>
    ''' <remarks>Criado para atender ao projeto R307</remarks>
    Public Function AprovaManutencaoVenda(ByVal usuarioLogin As String, ByVal usuarioAprovacao As String, ByVal blnAprova As Boolean, ByVal empresa As String, ByVal obra As String, ByVal numVenda As String, ByVal numNovaVenda As String, ByVal numHistorico As String, ByVal tipoManut As String, Optional ByRef msgRetorno As String = "", Optional ByRef parcDesvSecuritizacao As String = "", Optional blnRetorno As Boolean = False) As ResultadoExecucao

        ' Only blnAprova True changes data. With False, the transaction is committed empty,
        ' success is returned and the webhook is still dispatched.
        Dim result As New ResultadoExecucao
        'Tipo 2 - aprovada
        Dim tipoMnt As String = "2"
        Dim sql As String
        Dim rst As New Recordset
        Dim chist As New ContasReceberHist
        Dim anexo As New GerAnexo
        Dim securitizacao As New SecuritizacaoParcelaVenda
        Dim userAprov As String = ""
        Dim vendaHist As New VendaHist
        Dim comentario As String = ""
        Dim Transaction As TransactionMgr
        Dim geVen As New GerVenda

        ' The transaction manager is shared by the thread, so the history, attachment and
        ' securitization classes used below run inside this transaction.
        Transaction = TransactionMgr.ThreadTransactionMgr()

        Try
            Transaction.BeginTransaction()
            If blnAprova Then
                'Altera tipo de manutenção, passando para aprovada
                If Trim(tipoManut) = "8" Then
                    ' For cession of rights (type 8), approval is refused when any unit of the
                    ' sale has Vendido_unid 5. That check rolls back and returns a failed result
                    ' with a message before anything is written.
                    If ExisteItemEscrituradoNaVenda(empresa, obra, numVenda) = True Then
                        result.AddMensagem("Venda está com status escriturada, não é possivel continuar com a aprovação!")
                        Transaction.RollbackTransaction()
                        result.Sucesso = False
                        Return result
                    End If
                End If
                ' msgRetorno is filled with the "still pending" text before any change is made,
                ' and nothing below clears it.
                msgRetorno = "Venda continua pendente! " + vbNewLine + "Empresa: " + empresa + ", obra: " + obra + ", venda: " + numVenda + "."
                '-- Excluir os comentários de anexo das contas a receber
                If tipoManut = 8 Then
                    ' Loads the receivable history rows recorded for this sale and history number,
                    ' so that each installment's attachment key can be built from them.
                    sql = " SELECT * FROM ContasReceberHist 
 WHERE Empresa_prc = " & ValorInteiroSql(empresa) & "
       AND Obra_prc = '" + Replace(obra, "'", "''") + "'
       AND NumVend_prc = " + ValorInteiroSql(numVenda) + "
       AND NumVhist_prc = " + ValorInteiroSql(numHistorico) + vbNewLine
                    rst = chist.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
                    ' Each attachment key has the form "PARCVENDA
                    ' venda-parcela-obra-tipo-parcelaGerada". For example, sale 10, installment 3,
                    ' work OB1, type P and generated installment 0 give "PARCVENDA 10-3-OB1-P-0".
                    While Not rst.EOF
                        'tipo do comentario
                        sql = "PARCVENDA " & numVenda & "-" & rst.Fields("NumParc_Prc").Value & "-" & obra & "-" & rst.Fields("Tipo_Prc").Value & "-" & rst.Fields("NumParcGer_Prc").Value
                        'Excluir o comentário de anexo das contas a erceber
                        anexo.ExcluirAnexos(sql, 0, True, Nothing)
                        rst.MoveNext()
                    End While
                    'Verificando se há parcelas com auto vinculação ao contrato de securitizaçãoz
                    sql = "SELECT SecuritizacaoParcelaVenda.NumVend_parven FROM SecuritizacaoParcelaVenda
INNER JOIN ContasReceberHist 
   ON  SecuritizacaoParcelaVenda.Empresa_parven = ContasReceberHist.Empresa_prc 
   AND SecuritizacaoParcelaVenda.Obra_parven = ContasReceberHist.Obra_Prc 
   AND SecuritizacaoParcelaVenda.NumVend_parven = ContasReceberHist.NumVend_prc 
   AND SecuritizacaoParcelaVenda.NumParc_parven = ContasReceberHist.NumParc_Prc 
   AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceberHist.NumParcGer_Prc 
   AND SecuritizacaoParcelaVenda.TipoParc_parven = ContasReceberHist.Tipo_Prc 
WHERE  Empresa_prc = " & ValorInteiroSql(empresa) & "
   AND Obra_Prc = '" & Replace(obra, "'", "''") & "' 
   AND NumVend_prc = " & ValorInteiroSql(numVenda) & "
   AND NumVhist_prc = " & ValorInteiroSql(numHistorico)

                    ' Any row found means at least one installment of this history is tied to a
                    ' securitization contract.
                    rst = securitizacao.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)

                    If rst.EOF = False Then
                        ' Moves only those securitization rows whose installment belongs to this
                        ' history number onto the new sale number. parcDesvSecuritizacao then
                        ' tells the caller about the move.
                        sql = "UPDATE SecuritizacaoParcelaVenda 
SET SecuritizacaoParcelaVenda.NumVend_parven = " & ValorInteiroSql(numNovaVenda) & "
WHERE  Empresa_parven = " & ValorInteiroSql(empresa) & "
   AND Obra_parven = '" & Replace(obra, "'", "''") & "' 
   AND NumVend_parven = " & ValorInteiroSql(numVenda) & "
   AND EXISTS(  
       SELECT *  FROM ContasReceberHist  
       WHERE  ContasReceberHist.Empresa_prc = SecuritizacaoParcelaVenda.Empresa_parven  
          AND ContasReceberHist.Obra_Prc = SecuritizacaoParcelaVenda.Obra_parven  
          AND ContasReceberHist.NumVend_prc = SecuritizacaoParcelaVenda.NumVend_parven  
          AND ContasReceberHist.NumParc_Prc = SecuritizacaoParcelaVenda.NumParc_parven  
          AND ContasReceberHist.NumParcGer_Prc = SecuritizacaoParcelaVenda.NumParcGer_parven  
          AND ContasReceberHist.Tipo_Prc = SecuritizacaoParcelaVenda.TipoParc_parven 
          AND NumVhist_prc = " & ValorInteiroSql(numHistorico) & ") "

                        securitizacao.LoadSqlRecordset(sql, Nothing, CommandTypeEnum.adCmdStoredProc)
                        parcDesvSecuritizacao = "As parcelas da venda " & numVenda & " que estavam vinculadas a um contrato de securitização tiveram o número da venda atualizadas de " & numVenda & " para " & numNovaVenda & "."
                    End If

                End If

                ' Aprovação pelo SMS

                If blnRetorno And Not String.IsNullOrEmpty(usuarioAprovacao) Then
                    userAprov = usuarioAprovacao
                Else
                    userAprov = usuarioLogin
                End If

                ' Sets the type to 2 and stamps the approval date, leaving the approving user
                ' unchanged for type 9.
                sql = " UPDATE VendaHist 
 SET TipoMnt_vhist = " & tipoMnt & ",
     DataAprovacao_vhist = " & MetodosGerais.FormatarDataBD(Date.Now, False) & vbNewLine

                If tipoManut <> "9" Then
                    sql += "     ,UsrAprovacao_vhist = '" + Replace(userAprov, "'", "''") + "'" + vbNewLine
                End If

                ' The WHERE clause also matches the current TipoMnt_vhist. Once a row has become
                ' 2, a repeated call for the same type updates nothing.
                sql += " WHERE Empresa_vhist = " & ValorInteiroSql(empresa) & "
       AND Obra_vhist = '" & Replace(obra, "'", "''") & "'
       AND NumVend_vhist = " & ValorInteiroSql(numVenda) & "
       AND Num_vhist = " & ValorInteiroSql(numHistorico) & "
       AND TipoMnt_vhist = " & ValorInteiroSql(tipoManut)

                vendaHist.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
                ' The same comment text is written whatever tipoManut was approved. It is stored
                ' against the key "VENDAS numVenda-obra" in upper case.
                comentario = "[Manutenções de vendas] - Cessão de direito foi aprovada." + vbNewLine
                ' Grava comentários no Anexo sobre a Manutenção de Vendas
                anexo.GravarComentarioAnexo("venda", UCase("VENDAS " + numVenda + "-" + obra), comentario, usuarioLogin, Nothing, GerAnexo.TipoSelecaoComentario.Usuario, Nothing)
            End If

            result.Sucesso = True
            Transaction.CommitTransaction()

            ' The webhook is sent only after commit, so the approval is already stored when it is
            ' sent.
            geVen.DispararWebhookCessaoVenda(empresa, obra, numVenda, numNovaVenda)

            Return result
        Catch
            Transaction.RollbackTransaction()

            Throw
        End Try

    End Function


    ''' <summary>
    ''' verifica se existe alguma unidade escriturada numa respectida venda.
    ''' </summary>
    ''' <param name="empresa">codigo da empresa.</param>
    ''' <param name="obra">codigo da obra.</param>
    ''' <param name="venda">numero da venda</param>
    ''' <returns>retorna verdadeiro caso exista</returns>
    Public Function ExisteItemEscrituradoNaVenda(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Boolean
        ' Checks the items of both the open and received item tables, so a sale that has been
        ' fully received is still covered.
        Try
            Dim ssql As String
            Dim rst As Recordset

            ' empresa is a Short and venda an Integer, so only numeric text reaches those two
            ' interpolated spots. The work code has its quotes doubled.
            Using p As New Repositorio.UnidadePer
                ssql = $"
SELECT UnidadePer.Vendido_unid, ItensVendas.Empresa_itv, ItensVendas.Obra_Itv, ItensVendas.NumVend_Itv
FROM UnidadePer
INNER JOIN (SELECT ItensVenda.Empresa_itv, ItensVenda.Obra_Itv, ItensVenda.NumVend_Itv, ItensVenda.Produto_Itv, ItensVenda.CodPerson_Itv
            FROM ItensVenda 
            UNION 
            SELECT ItensRecebidas.Empresa_itr, ItensRecebidas.Obra_Itr, ItensRecebidas.NumVend_Itr, ItensRecebidas.Produto_Itr, ItensRecebidas.CodPerson_Itr
            FROM ItensRecebidas 
      	  ) AS ItensVendas
    ON  ItensVendas.Empresa_itv   = UnidadePer.Empresa_unid
	AND ItensVendas.Produto_Itv   = UnidadePer.Prod_unid
	AND ItensVendas.CodPerson_Itv = UnidadePer.NumPer_unid
WHERE  UnidadePer.Vendido_unid = 5
   AND ItensVendas.Empresa_itv = {empresa}
   AND ItensVendas.Obra_Itv    ='{Replace(obra, "'", "''")}'
   AND ItensVendas.NumVend_Itv = {venda}"

                rst = p.ExecuteSql(ssql, Nothing, CommandTypeEnum.adCmdText, 0)
            End Using
            ' True as soon as any item of the sale maps to a unit with Vendido_unid 5.
            Return rst.RecordCount > 0
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Turns numeric text into canonical integer text before it is inlined into SQL. For example, "
    ''' 007 " gives "7" and "-3" stays "-3". Text that is not an integer throws FormatException, and
    ''' values beyond Long throw OverflowException.
    ''' </summary>
    Private Shared Function ValorInteiroSql(ByVal valor As String) As String
        Return Long.Parse(valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
