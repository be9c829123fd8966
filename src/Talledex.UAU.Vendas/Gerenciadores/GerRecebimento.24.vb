' Records and reconciles card receipts. It flattens a payment's cheques, goods, cash, electronic
' credits and card entries into one typed list, and checks that a parcel's split amounts add up to
' its value. It also reads and updates card-sale rows in RecebePgtoCartao and its proposal
' counterpart PropostaRecebePgtoCartao. Each card query reaches its rows through TerminaisPgto,
' Estabelecimentos and Adquirentes, so the establishment code and acquirer number can filter
' alongside NSU, account, bank and parcel. A tipo of 0 selects the receipt table and any other
' value the proposal table, and the search queries label rows with the same 0 or 1 in a tipo
' column.
Imports System.Globalization
Imports System.Text
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports UAUADODB

Namespace Gerenciadores
   Partial Public Class GerRecebimento

#Region "Private"
      ''' <summary>
      ''' Builds one DTORecebimentoLancado per item already entered in the payment, carrying the
      ''' item's control number, amount and a one-letter kind code. The order is fixed: cheques,
      ''' then goods, cash, electronic credits and cards, each in its collection's own order. An
      ''' empty collection adds nothing, while a collection that is Nothing makes its For Each throw
      ''' NullReferenceException.
      ''' </summary>
      Private Function CriaListaRecebLancado(dtoFormaPagamento As DTOFormaPagamento) As List(Of DTORecebimentoLancado)
         Try
            Dim listaTipos As New List(Of DTORecebimentoLancado)
            Dim dtoRec As DTORecebimentoLancado

            For Each item As DTOCheque In dtoFormaPagamento.Cheques
               dtoRec = New DTORecebimentoLancado()
               dtoRec.codigo = item.NumeroControle
               dtoRec.valor = item.Valor
               ' "C" is used for DTOCheque; the later loops use B for DTOBens, D for DTODinheiro,
               ' E for DTOCreditoEletronico and T for DTOCartao. The T code is the same value the
               ' card queries below filter on in Tipo_rpc and Tipo_prpg.
               dtoRec.tipoReceb = "C"

               listaTipos.Add(dtoRec)
            Next item

            For Each item As DTOBens In dtoFormaPagamento.Bens
               dtoRec = New DTORecebimentoLancado()
               ' Goods are keyed by NumBem, whereas the other kinds take NumeroControle or
               ' NumControle.
               dtoRec.codigo = item.NumBem
               dtoRec.valor = item.Valor
               dtoRec.tipoReceb = "B"

               listaTipos.Add(dtoRec)
            Next item

            For Each item As DTODinheiro In dtoFormaPagamento.Dinheiro
               dtoRec = New DTORecebimentoLancado()
               dtoRec.codigo = item.NumControle
               dtoRec.valor = item.Valor
               dtoRec.tipoReceb = "D"

               listaTipos.Add(dtoRec)
            Next item

            For Each item As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
               dtoRec = New DTORecebimentoLancado()
               dtoRec.codigo = item.NumControle
               dtoRec.valor = item.Valor
               dtoRec.tipoReceb = "E"

               listaTipos.Add(dtoRec)
            Next item

            For Each item As DTOCartao In dtoFormaPagamento.Cartao
               dtoRec = New DTORecebimentoLancado()
               dtoRec.codigo = item.NumControle
               dtoRec.valor = item.Valor
               dtoRec.tipoReceb = "T"

               listaTipos.Add(dtoRec)
            Next item

            Return listaTipos
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Passes when the credit fields minus all discounts, rounded by ArredN with 2, exceed Valor
      ''' by less than 0.001. Example: Principal 100, Multa 2.50, Desconto 2.50, ValorDescontoCusta
      ''' 0 and Valor 100 give 100 - 100 = 0, so True. With Valor 99 the difference is 1, so False.
      ''' With Valor 101 the signed difference is -1, so True.
      ''' </summary>
      Private Function ValidarValoresDivididos(valoresPercentDividos As DTORecebimentoValDividosParcela, ValorDescontoCusta As Double) As Boolean
         Try
            ' A missing split yields False instead of an exception.
            If valoresPercentDividos Is Nothing Then
               Return False
            End If
            ' A parcel whose Principal and Valor are both under 0.01 is rejected before any
            ' summing, for example one with every field zero.
            If (valoresPercentDividos.Principal < 0.01) AndAlso (valoresPercentDividos.Valor < 0.01) Then
               Return False
            End If

            Dim creditos As Double = SomaCreditos(valoresPercentDividos)
            Dim descontos As Double = SomaDescontos(valoresPercentDividos, ValorDescontoCusta)
            Return (UAU.Comp.MetodosGerais.ArredN(creditos - descontos, 2) - valoresPercentDividos.Valor) < 0.001
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Sums the eight credit fields of the split, Principal through CorrecaoAtraso. A field not
      ''' listed here is not counted by ValidarValoresDivididos.
      ''' </summary>
      Private Function SomaCreditos(v As DTORecebimentoValDividosParcela) As Double
         Try
            Return v.Principal + v.JurosCompensatorio + v.Correcao + v.Acrescimo + v.TaxaBoleto + v.Multa + v.JurosAtraso + v.CorrecaoAtraso
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Adds the split's three discount fields to ValorDescontoCusta, which the caller supplies
      ''' separately. ValidarValoresDivididos subtracts this total from SomaCreditos.
      ''' </summary>
      Private Function SomaDescontos(ByRef v As DTORecebimentoValDividosParcela, ValorDescontoCusta As Double) As Double
         Try
            Return v.Desconto + ValorDescontoCusta + v.DescontoImposto + v.DescontoCondicional
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Rejects Nothing and any text Decimal.TryParse cannot read with NumberStyles.Float under
      ''' the invariant culture. Otherwise it returns the input unchanged, so it is placed unquoted
      ''' in the SQL exactly as given. Example: "12.5" and "1e3" pass, while "12,5" and "1,000"
      ''' throw ArgumentException, because the invariant separator is a point and Float does not
      ''' allow thousands separators.
      ''' </summary>
      Private Function LiteralNumerico(valor As String) As String
         Dim numero As Decimal
         If valor Is Nothing OrElse Not Decimal.TryParse(valor, NumberStyles.Float, CultureInfo.InvariantCulture, numero) Then
            Throw New ArgumentException("Valor numérico inválido.")
         End If
         Return valor
      End Function

#End Region

#Region "Cartão"

      ''' <summary>
      ''' Writes the card fee and sales-summary number onto debit-card rows matching the sale's NSU
      ''' (numeroCV), account, bank, parcel, establishment code, acquirer and receipt number,
      ''' limited to modality 0. With tipo 0 it updates RecebePgtoCartao; any other value updates
      ''' PropostaRecebePgtoCartao. Every filter is mandatory here, unlike the credit variant
      ''' further down.
      ''' </summary>
      Public Sub AtualizarValorTaxaENumeroResumoVendasDebito(numeroCV As String,
                                                             conta As String,
                                                             banco As Integer,
                                                             codigoAdquirente As Integer,
                                                             codigoEstabelecimento As String,
                                                             valorTaxa As String,
                                                             numeroRV As String,
                                                             tipo As Byte,
                                                             numeroParcela As Integer,
                                                             numeroRecebimento As Integer)
         Dim recebePagtoCartao As New Repositorio.RecebePgtoCartao
         Dim propostaRecebePgtoCartao As New Repositorio.PropostaRecebePgtoCartao
         Dim sql As New StringBuilder
         Try

            If tipo = 0 Then
               sql.Append($" UPDATE {recebePagtoCartao.QuerySource}")
               ' LiteralNumerico runs while the text is being built, so a non-numeric valorTaxa or
               ' numeroRV throws before ExecuteSql and no row is touched.
               sql.Append($" Set ValorTaxaCartao_rpc = {LiteralNumerico(valorTaxa)}")
               sql.Append($" , NumResumoVenda_rpc = {LiteralNumerico(numeroRV)}")
               ' These joins serve only the WHERE clause, letting it filter on CodEstab_est and
               ' Num_adq, which are reached through the terminal and establishment.
               sql.Append($" FROM RecebePgtoCartao ")
               sql.Append(" INNER JOIN TerminaisPgto ")
               sql.Append("        On  TerminaisPgto.Num_ter = RecebePgtoCartao.NumTerminal_rpc ")
               sql.Append(" INNER JOIN Estabelecimentos ")
               sql.Append("        On  Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
               sql.Append(" INNER JOIN Adquirentes ")
               sql.Append("        On  Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
               ' Single quotes in text values are doubled, so a'b becomes the literal 'a''b';
               ' integer parameters are inserted directly as digits.
               sql.Append($" WHERE NSU_rpc = '{Replace(numeroCV, "'", "''")}'")
               sql.Append(" AND Tipo_rpc = 'T' ")
               sql.Append($" AND Conta_rpc = '{Replace(conta, "'", "''")}'")
               sql.Append($" AND Banco_rpc = {banco}")
               sql.Append($" AND NumCont_rpc = {numeroParcela}")
               ' Restricts the update to modality 0; the credit method has no such filter.
               sql.Append(" AND Modalidade_rpc = 0 ")
               sql.Append($" AND CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
               sql.Append($" AND Num_adq = {codigoAdquirente}")
               sql.Append($" AND NumReceb_rpc = {numeroRecebimento}")

               ' The result of ExecuteSql is not inspected, so an update that matches no rows
               ' returns to the caller like one that matched.
               recebePagtoCartao.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Else
               sql.Append($" UPDATE {propostaRecebePgtoCartao.QuerySource}")
               sql.Append($" Set ValorTaxaCartao_prpc = {LiteralNumerico(valorTaxa)}")
               sql.Append($" , NumResumoVenda_prpc = {LiteralNumerico(numeroRV)}")
               sql.Append($" FROM PropostaRecebePgtoCartao ")
               ' On the proposal side, kind, account, bank, parcel and receipt number are
               ' PropostaRecebePgto columns, reached from the card row through NumPrpg_prpc.
               sql.Append("   INNER Join PropostaRecebePgto ")
               sql.Append("        On PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
               sql.Append(" INNER JOIN TerminaisPgto ")
               sql.Append("        On  TerminaisPgto.Num_ter = PropostaRecebePgtoCartao.NumTerminal_prpc ")
               sql.Append(" INNER JOIN Estabelecimentos ")
               sql.Append("        On  Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
               sql.Append(" INNER JOIN Adquirentes ")
               sql.Append("        On  Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
               sql.Append($" WHERE NSU_prpc = '{Replace(numeroCV, "'", "''")}'")
               sql.Append(" AND Tipo_prpg = 'T' ")
               sql.Append($" AND ContaChq_prpg = '{Replace(conta, "'", "''")}'")
               sql.Append($" AND BancoChq_prpg = {banco}")
               sql.Append($" AND NumCont_prpg = {numeroParcela}")
               sql.Append(" AND Modalidade_prpc = 0 ")
               sql.Append($" AND CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
               sql.Append($" AND Num_adq = {codigoAdquirente}")
               sql.Append($" AND NumReceb_prpg = {numeroRecebimento}")

               propostaRecebePgtoCartao.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            End If

         Catch ex As Exception
            Throw
         End Try
      End Sub

      ''' <summary>
      ''' Finds the receipts and proposals a card sale belongs to, matching NSU, account, bank,
      ''' parcel, establishment code and acquirer. It returns receipt number, parcel number, amount
      ''' and tipo, where tipo is 0 for RecebePgtoCartao rows and 1 for proposal rows. There is no
      ''' receipt-number or modality filter, so one sale can yield several rows.
      ''' </summary>
      Public Function BuscaDadosRecebePgtoCartao(numeroCV As String,
                                                 conta As String,
                                                 banco As Integer,
                                                 codigoAdquirente As Integer,
                                                 codigoEstabelecimento As String,
                                                 numeroParcela As Integer) As UAUADODB.Recordset
         Dim recebePagtoCartao As New Repositorio.RecebePgtoCartao
         Dim sql As New StringBuilder
         Try
            sql.Append(" SELECT  [NumReceb_rpc], [NumCont_rpc], [Valor_Rpg], 0 As tipo ")
            sql.Append(" From RecebePgtoCartao ")
            sql.Append("       INNER Join [TerminaisPgto]     AS [TerminaisPgto] ")
            sql.Append("            On  [RecebePgtoCartao].[NumTerminal_rpc] = [TerminaisPgto].[Num_ter] ")
            sql.Append("       INNER Join [Estabelecimentos]  AS [Estabelecimentos] ")
            sql.Append("            On  [TerminaisPgto].[NumEst_ter] = [Estabelecimentos].[Num_est] ")
            sql.Append("       INNER Join [Adquirentes]       AS [Adquirentes] ")
            sql.Append("            On  [Estabelecimentos].[NumAdq_est] = [Adquirentes].[Num_adq] ")

            ' Joins RecebePgto on company, receipt number, kind and parcel to obtain Valor_Rpg. A
            ' card row with no matching RecebePgto row drops out of the result.
            sql.Append("        INNER JOIN [RecebePgto] AS [RecebePgto]")
            sql.Append("            ON [RecebePgto].[Empresa_rpg] = [RecebePgtoCartao].[Empresa_rpc] ")
            sql.Append("            AND [RecebePgto].[NumReceb_Rpg] = [RecebePgtoCartao].[NumReceb_rpc] ")
            sql.Append("            AND [RecebePgto].[Tipo_Rpg] = [RecebePgtoCartao].[Tipo_rpc] ")
            sql.Append("            AND [RecebePgto].[NumCont_Rpg] = [RecebePgtoCartao].[NumCont_rpc] ")

            sql.Append($" WHERE  [RecebePgtoCartao].[NSU_rpc] = '{Replace(numeroCV, "'", "''")}'")
            sql.Append(" And [RecebePgtoCartao].[Tipo_rpc] = 'T' ")
            sql.Append($"       And [RecebePgtoCartao].[Conta_rpc] = '{Replace(conta, "'", "''")}'")
            sql.Append($"       And [RecebePgtoCartao].[Banco_rpc] = {banco}" & "")
            sql.Append($"       And [RecebePgtoCartao].[NumCont_rpc] = {numeroParcela}" & "")
            sql.Append($"       And CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
            sql.Append($"       And Num_adq = {codigoAdquirente}" & "")

            ' UNION removes rows identical in all four columns. The result takes its column names
            ' from the first SELECT, so proposal amounts come back under Valor_Rpg.
            sql.Append("  UNION ")

            sql.Append(" SELECT  PropostaRecebePgto.NumReceb_prpg AS NumReceb_rpc,")
            sql.Append("        PropostaRecebePgto.NumCont_prpg AS NumCont_rpc , PropostaRecebePgto.Valor_prpg, 1 AS tipo ")
            sql.Append("      FROM   PropostaRecebePgtoCartao")
            sql.Append("          INNER JOIN PropostaRecebePgto")
            sql.Append("              ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc")
            sql.Append("          INNER JOIN TerminaisPgto ")
            sql.Append("              ON  PropostaRecebePgtoCartao.NumTerminal_prpc = TerminaisPgto.Num_ter")
            sql.Append("          INNER JOIN Estabelecimentos")
            sql.Append("              ON  Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter")
            sql.Append("          INNER JOIN adquirentes")
            sql.Append("              ON  adquirentes.Num_adq = Estabelecimentos.NumAdq_est")

            sql.Append($" WHERE  PropostaRecebePgtoCartao.NSU_prpc = '{Replace(numeroCV, "'", "''")}'")
            sql.Append(" And PropostaRecebePgto.Tipo_prpg = 'T'")
            sql.Append($" AND PropostaRecebePgto.ContaChq_prpg = '{Replace(conta, "'", "''")}'")
            sql.Append($" And PropostaRecebePgto.BancoChq_prpg = {banco}" & "")
            sql.Append($" AND PropostaRecebePgto.NumCont_prpg = {numeroParcela}" & "")
            sql.Append($" AND CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
            sql.Append($" AND Num_adq = {codigoAdquirente}" & "")

            ' Sorting on tipo places receipt rows before proposal rows, so the first row is a
            ' receipt whenever one exists.
            sql.Append(" order by tipo ")

            Return recebePagtoCartao.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Returns establishment rows plus tipo, Obra_esob, Empresa_esob and the card row's company,
      ''' for establishments with card sales on the given bank and account. tipo is 0 when found
      ''' through RecebePgtoCartao and 1 through proposals. numeroCV and numResumo narrow the search
      ''' only when they are not empty.
      ''' </summary>
      Public Function BuscaDadosEstabelecimento(conta As String,
                                                banco As Integer,
                                                codigoAdquirente As Integer,
                                                codigoEstabelecimento As String,
                                               Optional numResumo As String = "",
                                               Optional numeroCV As String = "") As UAUADODB.Recordset
         Try
            Dim estabelecimentos As New Repositorio.Estabelecimentos
            Dim sql As New StringBuilder

            ' An establishment appears once per matching card row and per EstabelecimentosObras
            ' row, minus rows UNION finds identical. One with no EstabelecimentosObras link is not
            ' returned.
            sql.Append(" SELECT Estabelecimentos.*, 0  AS tipo, EstabelecimentosObras.Obra_esob AS Obra_esob, EstabelecimentosObras.Empresa_esob As Empresa_esob, RecebePgtoCartao.Empresa_rpc ")
            sql.Append(" From Estabelecimentos ")
            sql.Append("       INNER Join [TerminaisPgto]     AS [TerminaisPgto]")
            sql.Append("            On  [Estabelecimentos].[Num_est] = [TerminaisPgto].[NumEst_ter]")
            sql.Append("       INNER Join [Adquirentes]       AS [Adquirentes]")
            sql.Append("            On  [Estabelecimentos].[NumAdq_est] = [Adquirentes].[Num_adq]")
            sql.Append("       INNER Join [RecebePgtoCartao]  AS [RecebePgtoCartao]")
            sql.Append("            On  [TerminaisPgto].[Num_ter] = [RecebePgtoCartao].[NumTerminal_rpc]")
            sql.Append("       INNER Join [EstabelecimentosObras] AS [EstabelecimentosObras]")
            sql.Append("            On [EstabelecimentosObras].[NumEst_esob] = [Estabelecimentos].[Num_est]")
            sql.Append($" WHERE  [Estabelecimentos].[CodEstab_est] = '{Replace(codigoEstabelecimento, "'", "''")}'")
            sql.Append($"      And [Estabelecimentos].[NumAdq_est] ={codigoAdquirente}" & "")

            ' The empty default skips the NSU filter, and since Visual Basic treats a Nothing
            ' string as equal to "", Nothing skips it too.
            If numeroCV <> "" Then
               sql.Append($"      And NSU_rpc = '{Replace(numeroCV, "'", "''")}'")
            End If

            ' The stored account is compared from its first digit 1-9 onward, which drops leading
            ' zeros and any other leading characters: '0001234' becomes '1234'. The conta argument
            ' has to be passed in that stripped form.
            sql.Append($"      AND SUBSTRING(Conta_rpc, PATINDEX('%[1-9]%', Conta_rpc), LEN(Conta_rpc)) = '{Replace(conta, "'", "''")}'")
            sql.Append($"      And Banco_rpc = {banco}" & "")
            ' Unlike the update methods, which write the summary number unquoted, this filter
            ' compares NumResumoVenda_rpc against a quoted text literal.
            If numResumo <> "" Then
               sql.Append($"      And NumResumoVenda_rpc = '{Replace(numResumo, "'", "''")}'")
            End If

            sql.Append("UNION")

            sql.Append(" SELECT  Estabelecimentos.* , 1 AS tipo, EstabelecimentosObras.Obra_esob AS Obra_esob, EstabelecimentosObras.Empresa_esob As Empresa_esob, PropostaRecebePgtoCartao.Empresa_prpc ")
            sql.Append("From Estabelecimentos ")
            sql.Append("       INNER Join [TerminaisPgto]     AS [TerminaisPgto] ")
            sql.Append("            On  [Estabelecimentos].[Num_est] = [TerminaisPgto].[NumEst_ter] ")
            sql.Append("       INNER Join [Adquirentes]       AS [Adquirentes] ")
            sql.Append("            On  [Estabelecimentos].[NumAdq_est] = [Adquirentes].[Num_adq]")
            sql.Append("       INNER Join PropostaRecebePgtoCartao ")
            sql.Append("              ON [TerminaisPgto].Num_ter = PropostaRecebePgtoCartao.NumTerminal_prpc")

            sql.Append("      INNER Join PropostaRecebePgto ")
            sql.Append("                On PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc")
            sql.Append("       INNER Join [EstabelecimentosObras] AS [EstabelecimentosObras]")
            sql.Append("            On [EstabelecimentosObras].[NumEst_esob] = [Estabelecimentos].[Num_est]")
            sql.Append($" WHERE CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
            sql.Append($" And Num_adq = {codigoAdquirente}" & "")
            sql.Append($" And BancoChq_prpg = {banco}" & "")
            ' The proposal half strips leading characters from ContaChq_prpg the same way and
            ' matches the bank on BancoChq_prpg.
            sql.Append($" AND SUBSTRING(ContaChq_prpg, PATINDEX('%[1-9]%', ContaChq_prpg), LEN(ContaChq_prpg)) = '{Replace(conta, "'", "''")}'")

            If numeroCV <> "" Then
               sql.Append($" And NSU_prpc = '{Replace(numeroCV, "'", "''")}'")
            End If

            If numResumo <> "" Then
               sql.Append($" And NumResumoVenda_prpc = '{Replace(numResumo, "'", "''")}'")
            End If
            ' Sorting on tipo puts rows found through receipts ahead of rows found through
            ' proposals.
            sql.Append(" order by tipo")

            Return estabelecimentos.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)
         Catch ex As Exception
            Throw
         End Try
      End Function

      ''' <summary>
      ''' Same write as the debit method, but it has no modality filter, and receipt number and an
      ''' extra parcel number are optional filters added only when greater than 0. Left at their
      ''' default 0, it updates every row matching NSU, account, bank, parcel, establishment and
      ''' acquirer, across all receipts. The parameter order differs from the debit method.
      ''' </summary>
      Public Sub AtualizarValorTaxaENumeroResumoVendasCredito(numeroCV As String,
                                                              codigoEstabelecimento As String,
                                                              numeroRV As String,
                                                              valorTaxa As String,
                                                              numeroParcela As Integer,
                                                              codigoAdquirente As Integer,
                                                              conta As String,
                                                              banco As Integer,
                                                              tipo As Byte,
                                                              Optional numRecebimento As Integer = 0,
                                                              Optional numCont As Integer = 0)
         Dim recebePagtoCartao As New Repositorio.RecebePgtoCartao
         Dim propostaRecebePgtoCartao As New Repositorio.PropostaRecebePgtoCartao
         Dim sql As New StringBuilder
         Try

            If tipo = 0 Then
               sql.Append($" UPDATE {recebePagtoCartao.QuerySource}")
               sql.Append($" SET ValorTaxaCartao_rpc = {LiteralNumerico(valorTaxa)}")
               sql.Append($" , NumResumoVenda_rpc = {LiteralNumerico(numeroRV)}")
               sql.Append($" From RecebePgtoCartao ")
               sql.Append(" INNER Join TerminaisPgto ")
               sql.Append("        ON  TerminaisPgto.Num_ter = RecebePgtoCartao.NumTerminal_rpc ")
               sql.Append(" INNER Join Estabelecimentos ")
               sql.Append("        ON  Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
               sql.Append(" INNER Join Adquirentes ")
               sql.Append("        ON  Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
               sql.Append($" Where NSU_rpc = '{Replace(numeroCV, "'", "''")}'")
               sql.Append(" AND Tipo_rpc = 'T' ")
               sql.Append($" AND Conta_rpc = '{Replace(conta, "'", "''")}'")
               sql.Append($" AND Banco_rpc = {banco}")
               sql.Append($" AND NumCont_rpc = {numeroParcela}")
               sql.Append($" AND CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
               sql.Append($" AND Num_adq = {codigoAdquirente}")

               ' Zero or a negative number leaves the receipt number unfiltered.
               If numRecebimento > 0 Then
                  sql.Append($" AND NumReceb_rpc = {numRecebimento}")
               End If

               ' numCont is tested against the same column as numeroParcela, so when it is given a
               ' row is updated only if both values are equal.
               If numCont > 0 Then
                  sql.Append($" AND NumCont_rpc = {numCont}")
               End If

               recebePagtoCartao.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            Else
               ' As in the debit method, account, bank, parcel and receipt number are checked on
               ' the joined PropostaRecebePgto row.
               sql.Append($" UPDATE {propostaRecebePgtoCartao.QuerySource}")
               sql.Append($" Set ValorTaxaCartao_prpc = {LiteralNumerico(valorTaxa)}")
               sql.Append($" , NumResumoVenda_prpc = {LiteralNumerico(numeroRV)}")
               sql.Append($" FROM PropostaRecebePgtoCartao ")
               sql.Append("   INNER Join PropostaRecebePgto ")
               sql.Append("        On PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
               sql.Append(" INNER JOIN TerminaisPgto ")
               sql.Append("        On  TerminaisPgto.Num_ter = PropostaRecebePgtoCartao.NumTerminal_prpc ")
               sql.Append(" INNER JOIN Estabelecimentos ")
               sql.Append("        On  Estabelecimentos.Num_est = TerminaisPgto.NumEst_ter ")
               sql.Append(" INNER JOIN Adquirentes ")
               sql.Append("        On  Adquirentes.Num_adq = Estabelecimentos.NumAdq_est ")
               sql.Append($" WHERE NSU_prpc = '{Replace(numeroCV, "'", "''")}'")
               sql.Append(" AND Tipo_prpg = 'T' ")
               sql.Append($" AND ContaChq_prpg = '{Replace(conta, "'", "''")}'")
               sql.Append($" AND BancoChq_prpg = {banco}")
               sql.Append($" AND NumCont_prpg = {numeroParcela}")
               sql.Append($" And CodEstab_est = '{Replace(codigoEstabelecimento, "'", "''")}'")
               sql.Append($" AND Num_adq = {codigoAdquirente}")

               If numRecebimento > 0 Then
                  sql.Append($" AND NumReceb_prpg = {numRecebimento}")
               End If

               If numCont > 0 Then
                  sql.Append($" AND NumCont_prpg = {numCont}")
               End If

               propostaRecebePgtoCartao.ExecuteSql(sql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            End If

         Catch ex As Exception
            Throw
         End Try
      End Sub
#End Region

   End Class
End Namespace
