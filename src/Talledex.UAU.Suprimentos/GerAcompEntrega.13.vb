' Validation routines for delivery follow-up (acompanhamento) on purchase orders. Each one returns
' a Comp.ResultadoExecucao whose Sucesso is recomputed at the end as "no message was set." The
' price and DVQ checks run only when the class-level flags _possuiPrecoMaior, _possuiPrecoMenor,
' _descartaResto or _possuiQuantidadeAcompMaior (or validaDireto) are on. They read process
' installments (Parc_Proc) and paid accounts (ContasPagas) through SQL text built with
' AppendFormat, doubling single quotes in string values. The anticipated DVQ overload calls itself
' with antecipado False to reuse the non-anticipated check, while the remaining routines hand off
' to Comp managers for material outputs, supplier rating and FVM.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports Talledex.UAU.Helpers

Partial Public Class GerAcompEntrega

#Region "Proprieades"

#End Region
#Region "Metodos"

  ''' <summary>
  ''' Validar se há uma parcela ou processo excluído com o valor maior do que a soma das ordens de compra para este processo
  ''' </summary>
  ''' <param name="codEmpresa">Código da empresa</param>
  ''' <param name="codObra">Código da obra</param>
  ''' <param name="numOrdemCompra">Número da ordem de compra</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function ValidarParcelaExcluida(codEmpresa As Integer, codObra As String, numOrdemCompra As Integer) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao
    ' Holds the per-process totals read by the first query; daoOC holds the order total from the
    ' second, and the two are compared afterwards.
    Dim daoDadosProc As New Dados_Proc
    Dim daoOC As New OrdemCompra
    Dim sql As New StringBuilder

    Try
      ' Only a price change makes a shortfall between the order and its processes matter, so with
      ' both price flags off no query runs and the result is a success.
      If _possuiPrecoMaior Or _possuiPrecoMenor Then
        ' The inner UNION joins each process item once per installment, so one item of a
        ' three-installment process appears three times. The GROUP BY over every column except
        ' NumParc/Conf collapses those copies, and the outer SUM adds Qtde×ValUnit once per
        ' distinct item, e.g. 10×5 + 4×2.5 = 60. Replace doubles quotes in codObra so A'B becomes
        ' 'A''B' inside the literal.
        sql.AppendFormat("SELECT TabAgrupado.Empresa_proc,TabAgrupado.Obra_Proc, " &
                          "(SUM(TabAgrupado.QtdeProc_Item * TabAgrupado.ValUnitProc_Item)) AS TotalProc " &
                          "  FROM (SELECT TabResultado.Empresa_proc,TabResultado.Obra_Proc,TabResultado.Num_Proc,TabResultado.CodInsProc_Item, " &
                          "               TabResultado.QtdeProc_Item,TabResultado.ValUnitProc_Item,TabResultado.ValDiferenca_Item " &
                          "          From (" &
                          "                  SELECT Parc_Proc.Empresa_proc,Parc_Proc.Obra_Proc,Parc_Proc.Num_Proc, " &
                          "                         Parc_Proc.NumParc_Proc, Parc_Proc.Conf_Proc,Itens_Proc.CodInsProc_Item, Itens_Proc.QtdeProc_Item " &
                          "                         ,Itens_Proc.ValUnitProc_Item, Itens_Proc.ValDiferenca_Item FROM  Dados_Proc        " &
                          "                   INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc " &
                          "                     AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc " &
                          "                     AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc " &
                          "                   INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =Parc_Proc.Empresa_proc " &
                          "                     AND Itens_Proc.ObraProc_Item =Parc_Proc.Obra_Proc " &
                          "                     AND Itens_Proc.NumProc_Item =Parc_Proc.Num_Proc " &
                          "                   WHERE  Dados_Proc.Empresa_proc = {0}" &
                          "                    AND Dados_Proc.Obra_Proc = '{1}'" &
                          "                    AND Dados_Proc.OrdemCompra_Proc = {2}" &
                          "                    AND (Dados_Proc.TipoDoc_Proc = 0 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 2 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 10 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 11 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 26) " &
                          "                  UNION ALL        " &
                          "                 SELECT Empresa_pag, ObraProc_Pag,NumProc_Pag,NumParc_Pag, ConfProc_Pag,Itens_Proc.CodInsProc_Item  " &
                          "                        , Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.ValDiferenca_Item FROM ContasPagas  " &
                          "                  INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =ContasPagas.Empresa_pag " &
                          "                    AND Itens_Proc.ObraProc_Item =ContasPagas.ObraProc_Pag " &
                          "                    AND Itens_Proc.NumProc_Item =ContasPagas.NumProc_Pag " &
                          "                  WHERE Empresa_pag = {0}" &
                          "                    AND ObraProc_Pag = '{1}'" &
                          "                    AND  OrdemCompra_Pag = {2}) as TabResultado  " &
                          "         GROUP BY TabResultado.Empresa_proc,TabResultado.Obra_Proc,TabResultado.Num_Proc,TabResultado.CodInsProc_Item, " &
                          "                  TabResultado.QtdeProc_Item,TabResultado.ValUnitProc_Item, TabResultado.ValDiferenca_Item) AS TabAgrupado " &
                          " GROUP BY TabAgrupado.Empresa_proc,TabAgrupado.Obra_Proc", codEmpresa, Replace(codObra, "'", "''"), numOrdemCompra)
        ' loadDefaultView runs the SQL and keeps the result so GetColumn("TotalProc") can read it
        ' below; the builder is then cleared so the second query starts from empty text.
        daoDadosProc.loadDefaultView(sql.ToString)
        sql.Clear()
        ' The order value counts the extra quantity too: (Qtde_Ioc + QtdeAMais_Ioc) × Preco_Ioc
        ' summed over the order items, e.g. (10 + 2) × 5 = 60.
        sql.AppendFormat("SELECT Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc, SUM(VlTotal) AS ValorOC " & _
                         " FROM ( SELECT Empresa_Ioc, Obra_Ioc,  NumeroOC_Ioc,  CodInsumo_Ioc,  " & _
                         "               ((ItensOrdemCompra.Qtde_Ioc + ItensOrdemCompra.QtdeAMais_Ioc) *  " & _
                         "               ItensOrdemCompra.Preco_Ioc) AS VlTotal     " & _
                         "FROM   ItensOrdemCompra WHERE  Empresa_Ioc = {0}" & _
                         "       AND Obra_Ioc = '{1}'" & _
                         "       AND NumeroOc_Ioc = {2} ) AS TabResultado" & _
                         " GROUP BY Empresa_Ioc, Obra_Ioc,NumeroOC_Ioc ", codEmpresa, Replace(codObra, "'", "''"), numOrdemCompra)
        daoOC.loadDefaultView(sql.ToString())
        ' An order worth more than what its remaining processes and payments add up to (e.g. 80
        ' against 60) means some installment or process was removed, so a price change is refused.
        If daoOC.GetColumn("ValorOC") > daoDadosProc.GetColumn("TotalProc") Then
          resultado.Mensagem = "A ordem de compra teve parcela ou processo excluído, desta forma não é possível realizar a alteração do(s) preço(s) do(s) item(ns) da ordem de compra!"
        End If
      End If

      ' Success is simply the absence of a message; every validation in this file ends the same
      ' way so callers can test either field.
      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      ' A bare Throw rethrows with the original stack trace intact; the Try adds no handling of
      ' its own.
      Throw
    End Try
  End Function

  'Verificação de processos com DVQ
  ''' <summary>
  ''' Verificar se possui ao menos uma parcela/processo com confirmação DVQ
  ''' </summary>
  ''' <param name="codEmpresa">Código da empresa</param>
  ''' <param name="codObra">Código da obra</param>
  ''' <param name="numOrdemCompra">Número da ordem de compra</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ValidarParcelasTemDVQ(codEmpresa As Integer, codObra As String, numOrdemCompra As Integer, antecipado As Boolean, Optional validaDireto As Boolean = False) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao
    Dim daoDadosProc As New Dados_Proc
    Dim sql As New StringBuilder

    Try
      ' validaDireto forces the check even when none of the class-level flags is set, letting a
      ' caller run it on demand.
      If _possuiPrecoMaior Or _possuiPrecoMenor Or _descartaResto Or _possuiQuantidadeAcompMaior Or validaDireto Then
        ' The final filter flips with antecipado. For a normal process it keeps any non-blank
        ' confirmation, so any D, V or Q yields rows. For an anticipated one it keeps
        ' confirmations other than exactly 'DVQ', so zero rows means every installment/payment is
        ' DVQ or none exist. DISTINCT makes RowCount the number of different confirmation values,
        ' not of rows.
        sql.AppendFormat(CStr("    Select DISTINCT Conf_Proc " &
                          "          From (  SELECT Parc_Proc.Conf_Proc FROM  Dados_Proc        " &
                          "                   INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc " &
                          "                     AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc " &
                          "                     AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc " &
                          "                   INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =Parc_Proc.Empresa_proc " &
                          "                     AND Itens_Proc.ObraProc_Item =Parc_Proc.Obra_Proc " &
                          "                     AND Itens_Proc.NumProc_Item =Parc_Proc.Num_Proc " &
                          "                   WHERE  Dados_Proc.Empresa_proc = {0}" &
                          "                    AND Dados_Proc.Obra_Proc = '{1}'" &
                          "                    AND Dados_Proc.OrdemCompra_Proc = {2}" &
                          "                    AND (Dados_Proc.TipoDoc_Proc = 0 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 2 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 10 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 11 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 26) " &
                          "                  UNION ALL        " &
                          "                 Select ConfProc_Pag FROM ContasPagas  " &
                          "                  INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =ContasPagas.Empresa_pag " &
                          "                    And Itens_Proc.ObraProc_Item =ContasPagas.ObraProc_Pag " &
                          "                    And Itens_Proc.NumProc_Item =ContasPagas.NumProc_Pag " &
                          "                  WHERE Empresa_pag = {0}" &
                          "                    And ObraProc_Pag = '{1}'" &
                          "                    AND OrdemCompra_Pag = {2}" &
                          "                ) as TabResultado  " &
                          "WHERE Conf_Proc <> " & IIf(Not antecipado, " ''", " 'DVQ'")), codEmpresa, Replace(codObra, "'", "''"), numOrdemCompra)

        daoDadosProc.loadDefaultView(sql.ToString)
        ' Non-anticipated case: any confirmed installment or payment blocks both larger quantities
        ' and price differences.
        If Not antecipado AndAlso daoDadosProc.RowCount > 0 Then
          resultado.Mensagem += "Existe(m) processo(s) da ordem de compra que est(á)ão com confirmação D, V ou Q, com isso, não é possível acompanhar quantidade maior ou receber o(s) item(ns) com preço(s) diferente(s) do solicitado na ordem de compra!" & vbCrLf & vbCrLf
        End If
        If antecipado Then
          ' For an anticipated process, zero rows means nothing remains without full DVQ
          ' confirmation, so partial receipt with discard or a larger quantity cannot be accounted
          ' for.
          If daoDadosProc.RowCount = 0 Then
            If _descartaResto Or validaDireto Then
              resultado.Mensagem += "As parcelas ou processo de pagamento estão todos com confirmação DVQ, com isso não é possível receber parcialmente descartando o restante dos itens!" & vbCrLf & vbCrLf
            ElseIf _possuiQuantidadeAcompMaior Or validaDireto Then
              resultado.Mensagem += "As parcelas ou processo de pagamento estão todos com confirmação DVQ, com isso não é possível acompanhar uma quantidade maior para os itens!" & vbCrLf & vbCrLf
            End If

          End If
          ' Messages are appended with += so the DVQ warning above and the price/quantity warning
          ' below can both be reported together, each followed by a blank line.
          If _possuiPrecoMaior Or _possuiPrecoMenor Or _possuiQuantidadeAcompMaior Or validaDireto Then
            If _possuiPrecoMaior Or _possuiPrecoMenor Then
              ' Any price change on an anticipated process is refused outright, without consulting
              ' the confirmations further.
              resultado.Mensagem += "O processo é do tipo antecipado, não sendo possível alterar o preço dos itens!" & vbCrLf & vbCrLf
            Else
              ' With no price change, the same order is checked again as non-anticipated so
              ' confirmed installments also block a larger quantity. The recursive call passes the
              ' same flags and validaDireto, so its gate passes and it never recurses further
              ' because antecipado is False there.
              resultado.Mensagem += ValidarParcelasTemDVQ(codEmpresa, codObra, numOrdemCompra, False, validaDireto).Mensagem
            End If
          End If
        End If
      End If

      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Verificar se possui ao menos uma parcela/processo com confirmação DVQ dos insumos já acompanhados
  ''' </summary>
  ''' <param name="codEmpresa">Código da empresa</param>
  ''' <param name="codObra">Código da obra</param>
  ''' <param name="numOrdemCompra">Número da ordem de compra</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Function ValidarParcelasTemDVQ(codEmpresa As Integer, codObra As String, numOrdemCompra As Integer, itens As List(Of ItemAcompanhado), Optional validaDireto As Boolean = False) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao
    Dim daoDadosProc As New Dados_Proc
    Dim sql As New StringBuilder

    Try
      ' Unlike the order-wide overload, this one looks only at items whose price changed, and so
      ' ignores _descartaResto and the quantity flag.
      If _possuiPrecoMaior Or _possuiPrecoMenor Or validaDireto Then
        ' Only items whose new price differs from the process unit price are queried; an empty
        ' list or unchanged prices run no SQL and succeed.
        For Each item As ItemAcompanhado In itens.Where(Function(x) x.PrecoNovo <> x.ItensProcesso.ValUnitProc_Item)
          sql.Clear()
          ' Same confirmation query as the order-wide overload but restricted to one input code
          ' ({3}, quote-doubled) and always filtering non-blank confirmations, so any D, V or Q on
          ' that item counts.
          sql.AppendFormat("    Select DISTINCT Conf_Proc " &
                          "          From (  SELECT Parc_Proc.Conf_Proc FROM  Dados_Proc        " &
                          "                   INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc " &
                          "                     AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc " &
                          "                     AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc " &
                          "                   INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =Parc_Proc.Empresa_proc " &
                          "                     AND Itens_Proc.ObraProc_Item =Parc_Proc.Obra_Proc " &
                          "                     AND Itens_Proc.NumProc_Item =Parc_Proc.Num_Proc " &
                          "                   WHERE  Dados_Proc.Empresa_proc = {0}" &
                          "                    AND Dados_Proc.Obra_Proc = '{1}'" &
                          "                    AND Dados_Proc.OrdemCompra_Proc = {2}" &
                          "                    AND (Dados_Proc.TipoDoc_Proc = 0 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 2 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 10 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 11 " &
                          "                      OR Dados_Proc.TipoDoc_Proc = 26) " &
                          "                    AND Itens_Proc.CodInsProc_Item ='{3}'" &
                          "                  UNION ALL        " &
                          "                 Select ConfProc_Pag FROM ContasPagas  " &
                          "                  INNER JOIN Itens_Proc ON Itens_Proc.Empresa_item =ContasPagas.Empresa_pag " &
                          "                    And Itens_Proc.ObraProc_Item =ContasPagas.ObraProc_Pag " &
                          "                    And Itens_Proc.NumProc_Item =ContasPagas.NumProc_Pag " &
                          "                  WHERE Empresa_pag = {0}" &
                          "                    And ObraProc_Pag = '{1}'" &
                          "                    AND OrdemCompra_Pag = {2}" &
                          "                    AND Itens_Proc.CodInsProc_Item ='{3}'" &
                          "                ) as TabResultado  " &
                          "WHERE Conf_Proc <> '' ", codEmpresa, Replace(codObra, "'", "''"), numOrdemCompra, Replace(item.ItensProcesso.CodInsProc_Item, "'", "''"))

          daoDadosProc.loadDefaultView(sql.ToString)
          ' One confirmed row for any changed item is enough to block the whole follow-up.
          If daoDadosProc.RowCount > 0 Then
            resultado.Mensagem += "Existe(m) processo(s) da ordem de compra que est(á)ão com confirmação D, V ou Q, com isso, não é possível acompanhar quantidade maior ou receber o(s) item(ns) com preço(s) diferente(s) do solicitado na ordem de compra!" & vbCrLf & vbCrLf
            ' Leaving at the first hit keeps the message from being repeated once per item and
            ' saves the remaining queries.
            Exit For
          End If
        Next
      End If

      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Checks the quantities and item totals the user typed for the follow-up against the process's
  ''' decimal places.
  ''' </summary>
  Private Function ValidarSeTodosQuantidadesZeradas(itens As List(Of ItemAcompanhado), qtdeCasasDecimais As Byte) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao

    Try
      ' Fires when no item has a positive quantity, including an empty list; removing everything
      ' must be done by deleting the payment process instead.
      If itens.Where(Function(x) x.quantidadeAcompanhada > 0).Count = 0 Then
        resultado.Mensagem = "Não será possível zerar todas As quantidades. Se realmente desejar, exclua o processo de pagamento." + vbCrLf + vbCrLf
      End If

      ' Catches items whose quantity is positive but whose total rounds to zero at two decimals,
      ' e.g. 0.001 × 3 = 0.003, which ArredN rounds to 0.00.
      If itens.Where(Function(x) Comp.MetodosGerais.ArredN(x.quantidadeAcompanhada * CDbl(x.PrecoNovo), 2) = 0 And x.quantidadeAcompanhada > 0).Count >= 1 Then
        resultado.Mensagem = "Quantidade ou preço acompanhando produziu valor total de item zerado. Por favor, verifique o valor total do(s) item(ns) acompanhado(s)." + vbCrLf + vbCrLf
      End If

      For Each itembyte In itens.FindAll(Function(x) x.quantidadeAcompanhada = 0D)
        resultado.Mensagem = String.Format("A quantidade informada para acompanhamento do item {0} produziu valor zerado.", itembyte.ItensProcesso.CodInsProc_Item)
        resultado.Mensagem = String.Format("Quantidade informada: {0}", CDec(itembyte.quantidadeAcompanhada))

        resultado.Mensagem = String.Format("Quantidade de casas decimais utilizada no processo: {0}", qtdeCasasDecimais)
        resultado.Mensagem = String.Format("Quantidade informada considerando as casas decimais: {0}", Comp.MetodosGerais.Round(itembyte.quantidadeAcompanhada, qtdeCasasDecimais, MidpointRounding.AwayFromZero))
        resultado.Mensagem = ""
      Next

      resultado.Sucesso = (resultado.Mensagem = "")

      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Blocks price changes on anticipated processes when the material has already been issued; for
  ''' non-anticipated processes nothing is checked and the result is a success.
  ''' </summary>
  Private Function ValidarSaida(itens As List(Of ItemAcompanhado), antecipado As Boolean) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao

    Dim daoSaida As New Comp.GerSaida
    Dim GerInsumosGeral As New Comp.GerInsumosGeral
    Try
      If antecipado Then
        For Each itemAcompanhado As ItemAcompanhado In itens
          ' Only items actually received (quantity above zero) with a new price differ from the
          ' process are looked up.
          If itemAcompanhado.quantidadeAcompanhada > 0 And itemAcompanhado.PrecoNovo <> itemAcompanhado.ItensProcesso.ValUnitProc_Item Then
            ' Any output row for this company, obra, process and input means the material was
            ' already applied, so its cost can no longer be repriced.
            If daoSaida.ConsultarSaidaPorItemProcSi(itemAcompanhado.ItensProcesso.Empresa_item, itemAcompanhado.ItensProcesso.ObraProc_Item, itemAcompanhado.ItensProcesso.NumProc_Item, itemAcompanhado.ItensProcesso.CodInsProc_Item).RowCount > 0 Then
              ' The message names the input by code and by the description looked up through
              ' GerInsumosGeral so the user can find it.
              resultado.Mensagem = "Não é possível receber o item " & itemAcompanhado.ItensProcesso.CodInsProc_Item & " - " & GerInsumosGeral.BuscarDescrInsumosGeral(itemAcompanhado.ItensProcesso.CodInsProc_Item) & " com preço diferente do solicitado na ordem de compra, pois já existe aplicação de material para o item!" & vbCrLf & vbCrLf
            End If
          End If
        Next
      End If
      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Thin wrapper over GerAvaliacaoFornecedor.ExigirAvaliacaoFonecedor that decides whether the
  ''' supplier must be rated before the follow-up.
  ''' </summary>
  Private Function ValidarAvaliacaoFornecedor(codEmpresa As Integer, codObra As String, codForn As Integer, numProc As Long, antecipado As Boolean) As Comp.ResultadoExecucao
    Dim resultado As New Comp.ResultadoExecucao
    Dim daoAvaliacao As New Comp.GerAvaliacaoFornecedor
    Try
      ' The manager's whole result replaces the local one, so its message is what the caller sees.
      resultado = daoAvaliacao.ExigirAvaliacaoFonecedor(codEmpresa, codObra, codForn, numProc, antecipado)
      ' Sucesso is recomputed from the message, overriding whatever flag the manager returned.
      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' ValidarFVMVinculadaAoInsumo
  ''' </summary>
  ''' <param name="codEmpresa">Código da empresa</param>
  ''' <param name="itens">Lista dos itens a serem acompanhado</param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Private Function ValidarFVMVinculadaAoInsumo(codEmpresa As Int16, itens As List(Of ItemAcompanhado), Optional acompWeb As Boolean = False, Optional processoAntecipado As Boolean = False) As Comp.ResultadoExecucao
    ' Requires a material verification form (FVM) for each received input when the company has FVM
    ' enabled.
    Dim resultado As New Comp.ResultadoExecucao
    Dim daoFVM As New Comp.GerFVM

    Try
      ' The FVM manager is consulted only if at least one item is being received and the company
      ' setting reads "SIM"; otherwise the result stays empty and successful.
      If itens.Where(Function(x) x.quantidadeAcompanhada > 0).Count > 0 AndAlso daoFVM.RetornarConfigEmpresaFVM(codEmpresa) = "SIM" Then
        For Each itemAcomp In itens
          If itemAcomp.quantidadeAcompanhada > 0 Then
            ' Each positive-quantity item is checked with its own company, obra, input and process
            ' number from the process item, not with codEmpresa.
            resultado = daoFVM.ExigirFVM(itemAcomp.ItensProcesso.Empresa_item, itemAcomp.ItensProcesso.ObraProc_Item, itemAcomp.ItensProcesso.CodInsProc_Item, itemAcomp.ItensProcesso.NumProc_Item)
            If Not resultado.Sucesso Then
              ' In the web follow-up, the per-item message is swapped for one generic instruction
              ' and the method stops at the first failing item.
              If acompWeb Then
                ' The previous text is cleared first because the assignment below must leave only
                ' the generic instruction in the message.
                resultado.LimparMensagem()
                resultado.Mensagem = "Antes de confirmar um acompanhamento de entrega é necessário preencher a ficha de verificação do material de todos os insumos acompanhados do processo, assim como responder e vincular os questionários pertinentes à FVM." & vbCrLf & vbCrLf
                Return resultado
              End If
            End If
          End If
        Next
      End If

      ' Outside the web flow a failure does not stop the loop, so the returned value reflects the
      ' last ExigirFVM call, with Sucesso recomputed from its message.
      resultado.Sucesso = (resultado.Mensagem = "")
      Return resultado
    Catch ex As Exception
      Throw
    End Try
  End Function

#End Region

End Class
