' Matches a financial entry (company, bank, account, date, value, operation) against work-interest
' records in ReconhecimentoJurosObra and against sales, by building T-SQL text that custom DAOs
' load and run. Values are written straight into the SQL: text goes through EscaparAspas, numbers
' use a period as the decimal separator, and account numbers are compared without leading zeros,
' optionally through a map from file account to linked account. The methods share state through
' the DTOReconhecimentoFinanceiro they receive: EncontrarDRCParaControleFinanceiroDeJurosDeObra
' writes a record number and contract into it, and BuscaConfiguracaoControleFinanceiroDaEmpresa
' reads the contract to find its single sale and writes the sale data back. The two loader methods
' return record sets whose totals ValorReconhecimentoEhIgualControleFinanceiroTotal compares with
' the entry value, while VerificarControleFinanceiroUnicoParaJurosDeObra counts matching financial
' entries.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp


Namespace Gerenciadores
Partial Public Class GerGestaoDebitoFinanciamento


#Region "10. Conciliação JUROS DE OBRA (Não é conciliação de extrato bancário e sim baixa da RJO)"

    ''' <summary>
    ''' Builds one SQL batch with company, bank, account and contract held in T-SQL variables, runs
    ''' it through the DAO and returns the number of distinct sales found. Only when exactly one row
    ''' comes back does it write the work code, sale number, client and stored contract into
    ''' paramsDTO. With zero or several rows the DTO is left untouched, so a caller must check the
    ''' returned count before trusting those fields.
    ''' </summary>
    Private Function BuscaConfiguracaoControleFinanceiroDaEmpresa(ByVal paramsDTO As DTOs.DTOReconhecimentoFinanceiro) As Integer
        Dim strSql As New StringBuilder
        Dim customDAO As New ReconhecimentoControleFinanceiro
        Try
            With strSql
                .AppendLine("Declare @Empresa	    As SMALLINT ")
                .AppendLine("Declare @Banco		As INT ")
                .AppendLine("Declare @Conta		As VARCHAR(20) ")
                .AppendLine("Declare @Contrato	    As VARCHAR(20) ")
                .AppendLine(String.Format("Set @Empresa	= {0} ", paramsDTO.Empresa))
                .AppendLine(String.Format("Set @Banco	= {0} ", paramsDTO.Banco))
                ' Text values go inside quoted literals, so EscaparAspas doubles any single quote
                ' first; company and bank go in unquoted as numbers.
                .AppendLine(String.Format("Set @Conta	= '{0}' ", EscaparAspas(paramsDTO.Conta)))
                .AppendLine(String.Format("SET @Contrato	= '{0}'", EscaparAspas(paramsDTO.NumeroContrato)))
                ' DISTINCT collapses the rows that the join with sale items multiplies, so a sale
                ' with three items still counts once.
                .AppendLine("SELECT DISTINCT Vendas.Empresa_ven, Vendas.ObraPrincipal, Vendas.VendaPrincipal, Vendas.ContratoCEF_ven, Vendas.Cliente, Vendas.Status_Ven ")
                ' Current sales (Vendas) and received sales (VendasRecebidas) are merged under one
                ' set of column names so either kind can match the contract; UNION also drops rows
                ' that are identical in both.
                .AppendLine("FROM   ( ")
                .AppendLine("           SELECT Empresa_ven ,Obra_Ven AS ObraPrincipal,Num_Ven AS VendaPrincipal,ContratoCEF_ven,Cliente_Ven as Cliente, Status_Ven  FROM Vendas ")
                .AppendLine("            UNION ")
                .AppendLine("           SELECT Empresa_vrec ,Obra_Vrec AS ObraPrincipal,Num_Vrec AS VendaPrincipal,ContratoCEF_vrec,Cliente_VRec as Cliente, Status_Vrec FROM VendasRecebidas ")
                .AppendLine("       ) AS Vendas ")
                .AppendLine("       INNER JOIN ( ")
                .AppendLine("               SELECT Empresa_itv ,NumVend_Itv ,Obra_Itv ,Produto_Itv FROM ItensVenda ")
                .AppendLine("                UNION ")
                .AppendLine("               SELECT Empresa_itr ,NumVend_Itr ,Obra_Itr ,Produto_Itr FROM ItensRecebidas ")
                .AppendLine("            ) AS ItensVenda ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
                .AppendLine("                 AND Vendas.ObraPrincipal = ItensVenda.Obra_Itv ")
                .AppendLine("                 AND Vendas.VendaPrincipal = ItensVenda.NumVend_Itv ")
                ' VendasRuins collects the matching sales that hold at least one product
                ' configured in ConfigReconhecimentoJurosObra for this bank and account. Through
                ' the LEFT JOIN and the final IS NULL test, only sales with none of those products
                ' survive.
                .AppendLine("       LEFT JOIN ( ")
                .AppendLine("               SELECT DISTINCT Vendas.Empresa_ven ,Vendas.Obra_Ven ,Vendas.Num_Ven, Vendas.Cliente_Ven ")
                .AppendLine("                 FROM (   SELECT Empresa_ven ,Obra_Ven ,Num_Ven ,ContratoCEF_ven, Cliente_Ven FROM Vendas ")
                .AppendLine("                           UNION ")
                .AppendLine("                          SELECT Empresa_vrec ,Obra_Vrec ,Num_Vrec ,ContratoCEF_vrec, Cliente_VRec FROM VendasRecebidas ")
                .AppendLine("                      ) AS Vendas ")
                .AppendLine("                        INNER JOIN ( ")
                .AppendLine("                                SELECT Empresa_itv ,NumVend_Itv ,Obra_Itv ,Produto_Itv FROM   ItensVenda ")
                .AppendLine("                                 UNION ")
                .AppendLine("                                SELECT Empresa_itr ,NumVend_Itr ,Obra_Itr ,Produto_Itr FROM   ItensRecebidas ")
                .AppendLine("                            ) AS ItensVenda ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
                .AppendLine("                                 AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
                .AppendLine("                                 AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
                .AppendLine("                        INNER JOIN ConfigReconhecimentoJurosObra ON  ConfigReconhecimentoJurosObra.EmpresaOrigem_crjo = @Empresa ")
                .AppendLine("                                   AND ConfigReconhecimentoJurosObra.NumBanco_crjo = @Banco ")
                .AppendLine("                                   AND ConfigReconhecimentoJurosObra.Conta_crjo = @Conta ")
                .AppendLine("                                   AND ItensVenda.Produto_Itv = ConfigReconhecimentoJurosObra.NumProd_crjo ")
                ' The contract matches either exactly or by six digits. For a stored '0012345678',
                ' RIGHT(...,7) gives '2345678' and LEFT(...,6) gives '234567', which equals RIGHT
                ' of any parameter ending in '234567'. A stored value with one extra trailing
                ' character therefore still matches.
                .AppendLine("                WHERE  ( Vendas.ContratoCEF_ven = @Contrato OR LEFT(RIGHT(Vendas.ContratoCEF_ven, 7), 6) = RIGHT(@Contrato, 6))  ")
                .AppendLine("            ) VendasRuins ON  VendasRuins.Empresa_ven = Vendas.Empresa_ven ")
                .AppendLine("              AND VendasRuins.Obra_Ven = Vendas.ObraPrincipal ")
                .AppendLine("              AND VendasRuins.Num_Ven = Vendas.VendaPrincipal ")
                .AppendLine("WHERE ( Vendas.ContratoCEF_ven = @Contrato OR LEFT(RIGHT(Vendas.ContratoCEF_ven, 7), 6) = RIGHT(@Contrato, 6)) ")
                .AppendLine("  AND Vendas.Empresa_ven = @Empresa")
                .AppendLine("  AND Vendas.Status_Ven IN (0, 3)")
                ' The company parameter scopes that exclusion and the outer filter, which selects
                ' matching sales of this company with status 0 or 3.
                .AppendLine("  AND VendasRuins.Empresa_ven IS NULL")
            End With
            customDAO.LoadFromSqlRepository(strSql.ToString)

            If customDAO.RowCount = 1 Then
                paramsDTO.CodigoDaObra = CType(customDAO.GetColumn("ObraPrincipal"), String)
                paramsDTO.NumeroVenda = CType(customDAO.GetColumn("VendaPrincipal"), Integer)
                paramsDTO.CodigoCliente = CType(customDAO.GetColumn("Cliente"), Integer)
                ' NumeroContrato is replaced by the stored contract text, which can differ from
                ' the searched value when the match came through the six-digit rule.
                paramsDTO.NumeroContrato = CType(customDAO.GetColumn("ContratoCEF_ven"), String)
            End If
            Return customDAO.RowCount
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Para que o arquivo de Juros de obra possa ser baixado originalmente deve haver apenas 01 lançamento no dia com o valor exato
    ''' da soma de todos os lançamentos recebidos do sistema CEF.
    ''' 
    ''' Para validar a regra deve se buscar pelo dia da baixa e pelo valor seguido do codigo do banco, conta, tipo de controle e operação.
    ''' </summary>
    Private Function VerificarControleFinanceiroUnicoParaJurosDeObra(paramsDTO As DTOs.DTOReconhecimentoFinanceiro) As Integer
        ' Returns the raw count, not a Boolean, so the caller decides what 0 or two or more means;
        ' QTD is converted to Integer on return.
        Dim customDAO As New ReconhecimentoControleFinanceiro
        Dim strSql As New StringBuilder

        Try

            With strSql
                .AppendLine("DECLARE @Empresa AS SMALLINT ")
                .AppendLine("DECLARE @Banco AS INT ")
                .AppendLine("DECLARE @Conta AS VARCHAR(20) ")
                .AppendLine("DECLARE @Data AS DATETIME ")
                .AppendLine("DECLARE @TipoControle AS TINYINT ")
                .AppendLine("DECLARE @EntadaSaida AS TINYINT ")
                .AppendLine("DECLARE @Valor AS NUMERIC(18,6) ")

                .AppendLine(String.Format("SET @Empresa      = {0} ", paramsDTO.Empresa))
                .AppendLine(String.Format("SET @Banco        = {0} ", paramsDTO.Banco))
                .AppendLine(String.Format("SET @Conta        = '{0}' ", EscaparAspas(paramsDTO.Conta)))
                ' The result of FormatarDataBD is placed without quotes, so it has to be a
                ' complete SQL date expression by itself.
                .AppendLine(String.Format("SET @Data         = {0} ", MetodosGerais.FormatarDataBD(paramsDTO.Data, False)))
                .AppendLine(String.Format("SET @TipoControle = {0} ", paramsDTO.Tipo))
                ' Operation 1 maps to EntSai_es 0 and any other operation maps to 1; for example,
                ' Operacao 0 searches EntSai_es = 1.
                .AppendLine(String.Format("SET @EntadaSaida  = {0} ", IIf(paramsDTO.Operacao = 1, 0, 1)))
                ' Str always writes a period as the decimal separator, whatever the current
                ' culture, so NUMERIC parsing works under pt-BR as well.
                .AppendLine(String.Format("SET @Valor  = {0} ", Str(paramsDTO.Valor)))
                .AppendLine("SELECT ISNULL(COUNT(Empresa_es) ,0) AS QTD ")
                .AppendLine("FROM   EntSaiEmpAplic ")
                .AppendLine("WHERE  Empresa_es = @Empresa ")
                .AppendLine("       AND Banco_es = @Banco ")
                .AppendLine("       AND Conta_es = @Conta ")
                .AppendLine("       AND Data_es  = @Data ")
                .AppendLine("       AND TipoControle_es = @TipoControle ")
                .AppendLine("       AND EntSai_es  = @EntadaSaida")
                ' Valor_es is compared exactly at NUMERIC(18,6): 1500.5 matches 1500.50, but
                ' 1500.501 does not.
                .AppendLine("       AND Valor_es  = @Valor")

            End With

            customDAO.LoadFromSqlRepository(strSql.ToString)
            Return customDAO.GetColumn("QTD")
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns Item2 of the first pair whose Item1 equals contaArquivo, otherwise contaArquivo
    ''' itself. With [("12345","67890")], "12345" gives "67890" and "999" gives "999". A Nothing
    ''' list or any exception also yields the input, so the SQL callers always get a value for their
    ''' second account test.
    ''' </summary>
    Private Function AcharContaVinculada(contaArquivo As String, ByRef contasVinculadas As List(Of Tuple(Of String, String))) As String
        Try
            If contasVinculadas IsNot Nothing Then
                ' FirstOrDefault stops at the first match, so when keys are duplicated the earlier
                ' pair wins.
                Dim tupla = contasVinculadas.FirstOrDefault(
                        Function(c)
                            Return c.Item1 = contaArquivo
                        End Function
                    )

                If tupla IsNot Nothing Then
                    Return tupla.Item2
                End If
            End If

            Return contaArquivo
        Catch ex As Exception
            Return contaArquivo
        End Try
    End Function

    ''' <summary>
    ''' Looks for an active record (Ativo_RJO = 0) with the entry's operation, value and account
    ''' that has no linked financial control. On success it copies Num_RJO and NU_CONTRATO_RJO into
    ''' paramsDto and returns True; otherwise it returns False and leaves the DTO unchanged.
    ''' </summary>
    Private Function EncontrarDRCParaControleFinanceiroDeJurosDeObra(paramsDto As DTOs.DTOReconhecimentoFinanceiro, ByRef contasVinculadas As List(Of Tuple(Of String, String))) As Boolean
        Dim rjo As New ReconhecimentoJurosObra
        Dim strSql As New StringBuilder
        Dim contaVinculada As String = String.Empty

        Try
            contaVinculada = AcharContaVinculada(paramsDto.ContaArquivo, contasVinculadas)

            With strSql
                .AppendLine(" SELECT * FROM ReconhecimentoJurosObra ")
                ' Together with EmpresaEs_rcf IS NULL below, the LEFT JOIN keeps only records that
                ' have no ReconhecimentoControleFinanceiro row carrying a company.
                .AppendLine(" LEFT JOIN ReconhecimentoControleFinanceiro ")
                .AppendLine("    ON  ReconhecimentoControleFinanceiro.NumRJO_rcf = ReconhecimentoJurosObra.Num_RJO ")
                .AppendLine(" WHERE  Ativo_RJO = 0 ")
                .AppendLine(String.Format("    AND NO_OPERACAO = '{0}'", paramsDto.Operacao))
                ' Operation 0 is matched on the payment date and any other operation on the
                ' remittance date; either date is sent as 'MM/dd/yyyy' text, month first.
                If (paramsDto.Operacao = 0) Then
                    .AppendLine(String.Format("   AND DT_PAGAMENTO_RJO = '{0}'", Format(paramsDto.Data, "MM/dd/yyyy")))
                Else
                    .AppendLine(String.Format("   AND DT_REMESSA_RJO   = '{0}'", Format(paramsDto.Data, "MM/dd/yyyy")))
                End If

                ' The value's text has its comma swapped for a period, so 1500,75 produced under
                ' pt-BR reaches SQL as 1500.75.
                .AppendLine(String.Format("   AND VR_PAGO_RJO = {0}", paramsDto.Valor.ToString().Replace(",", ".")))
                .AppendLine("   AND EmpresaEs_rcf IS NULL")
                ' PATINDEX finds the first digit from 1 to 9, so SUBSTRING drops leading zeros and
                ' any other leading characters: '000123450' becomes '123450'. That result must
                ' equal the file account or its linked account, and when no link exists both tests
                ' compare against the same value.
                .AppendLine(String.Format("   AND (SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}' OR", EscaparAspas(paramsDto.ContaArquivo)))
                .AppendLine(String.Format("        SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}')", EscaparAspas(contaVinculada)))
            End With

            rjo.LoadFromSqlRepository(strSql.ToString)
            ' For operation 1 with no dated match, the search is repeated with no date filter,
            ' matching only on operation, value and account.
            If rjo.DefaultView.EOF And paramsDto.Operacao = 1 Then
                strSql.Clear()
                With strSql
                    .AppendLine(" SELECT * FROM ReconhecimentoJurosObra ")
                    .AppendLine(" LEFT JOIN ReconhecimentoControleFinanceiro ")
                    .AppendLine("    ON  ReconhecimentoControleFinanceiro.NumRJO_rcf = ReconhecimentoJurosObra.Num_RJO ")
                    .AppendLine(" WHERE  Ativo_RJO   = 0 ")
                    .AppendLine(String.Format("    AND NO_OPERACAO = '{0}'", paramsDto.Operacao))
                    .AppendLine(String.Format("    AND VR_PAGO_RJO = {0}", paramsDto.Valor.ToString().Replace(",", ".")))
                    .AppendLine("    AND EmpresaEs_rcf IS NULL")
                    .AppendLine(String.Format("    AND (SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}' OR", EscaparAspas(paramsDto.ContaArquivo)))
                    .AppendLine(String.Format("         SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}')", EscaparAspas(contaVinculada)))


                End With
                rjo.LoadFromSqlRepository(strSql.ToString)
            End If

            ' When several rows match, the copied values come from the row the view is positioned
            ' on after loading.
            If Not rjo.DefaultView.EOF Then
                paramsDto.NumeroReconhecimentoJurosObra = CType(rjo.DefaultView.Fields.Item("Num_RJO").Value, String)
                paramsDto.NumeroContrato = CType(rjo.DefaultView.Fields.Item("NU_CONTRATO_RJO").Value, String)
                Return True
            End If

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums VR_PAGO_RJO over the record sets and compares the total with the entry value, both
    ''' rounded to two places. For example, an entry of 1500.004 against records of 1000.00 and
    ''' 500.00 compares 1500.00 with 1500.00 and returns True. The loops advance both cursors to
    ''' EOF, so a caller reusing these sets must reposition them.
    ''' </summary>
    Private Function ValorReconhecimentoEhIgualControleFinanceiroTotal(paramsDto As DTOs.DTOReconhecimentoFinanceiro, lancamentos As ReconhecimentoJurosObra, lancamentosCreditoSemData As ReconhecimentoJurosObra) As Boolean
        Dim rjoDAO As New ReconhecimentoJurosObra
        Dim strSql As New StringBuilder
        Dim valorLancamentosFinanceiro As Double = 0
        Dim valorLancamentosFinanceiroSemData As Double = 0

        Try
            While lancamentos.DefaultView.EOF = False
                valorLancamentosFinanceiro += lancamentos.GetColumn("VR_PAGO_RJO")
                lancamentos.MoveNext()
            End While

            ' When the undated set has no view, its sum stays 0.
            If Not IsNothing(lancamentosCreditoSemData.DefaultView) Then
                While lancamentosCreditoSemData.DefaultView.EOF = False
                    valorLancamentosFinanceiroSemData += lancamentosCreditoSemData.GetColumn("VR_PAGO_RJO")
                    lancamentosCreditoSemData.MoveNext()
                End While
            End If
            ' Operation 0 compares only the dated sum; the undated set is ignored.
            If (paramsDto.Operacao = 0) Then
                If Not Math.Round(paramsDto.Valor, 2) = Math.Round(valorLancamentosFinanceiro, 2) Then
                    Return False
                End If

                Return True
            Else
                ' For other operations the undated sum replaces the dated one only when the dated
                ' sum rounds to zero: with no dated records, an undated 800.00 against an entry of
                ' 800.00 returns True. Because the undated set is filtered on the entry value
                ' itself, a nonzero entry passes only when exactly one such record exists; two
                ' records of 800.00 sum to 1600.00 and return False.
                If Math.Round(valorLancamentosFinanceiro, 2) = 0.0 Then
                    valorLancamentosFinanceiro = valorLancamentosFinanceiroSemData
                End If

                If Math.Round(paramsDto.Valor, 2) = Math.Round(valorLancamentosFinanceiro, 2) Then
                    Return True
                Else
                    Return False
                End If

            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every unlinked active record for the entry's operation and date on the account or its
    ''' linked account, with no value filter, so the whole day can be added up. The loaded DAO is
    ''' returned without checking whether it has rows.
    ''' </summary>
    Private Function ConsultarLancamentosFinanciamento(paramsDto As DTOs.DTOReconhecimentoFinanceiro, ByRef contasVinculadas As List(Of Tuple(Of String, String))) As ReconhecimentoJurosObra
        Dim rjoDAO As New ReconhecimentoJurosObra
        Dim strSql As New StringBuilder
        Try
            Dim contaVinculada As String = AcharContaVinculada(paramsDto.ContaArquivo, contasVinculadas)

            With strSql
                .AppendLine(" SELECT * ")
                .AppendLine(" FROM   ReconhecimentoJurosObra")
                .AppendLine(" LEFT JOIN ReconhecimentoControleFinanceiro")
                .AppendLine("    ON  ReconhecimentoControleFinanceiro.NumRJO_rcf = ReconhecimentoJurosObra.Num_RJO")
                .AppendLine(" WHERE  Ativo_RJO = 0")
                .AppendLine(String.Format("    AND NO_OPERACAO = '{0}'", paramsDto.Operacao))
                If (paramsDto.Operacao = 0) Then
                    .AppendLine(String.Format("   AND DT_PAGAMENTO_RJO = '{0}'", Format(paramsDto.Data, "MM/dd/yyyy")))
                Else
                    .AppendLine(String.Format("   AND DT_REMESSA_RJO = '{0}'", Format(paramsDto.Data, "MM/dd/yyyy")))
                End If
                .AppendLine("   AND EmpresaEs_rcf IS NULL")
                .AppendLine(String.Format("   AND (SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}' OR", EscaparAspas(paramsDto.ContaArquivo)))
                .AppendLine(String.Format("        SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}')", EscaparAspas(contaVinculada)))
            End With

            rjoDAO.LoadFromSqlRepository(strSql.ToString)

            Return rjoDAO

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same operation, value and account filters but no date. Its rows are the set that
    ''' ValorReconhecimentoEhIgualControleFinanceiroTotal falls back to for operations other than 0
    ''' when passed as that method's third argument.
    ''' </summary>
    Private Function ConsultarLancamentosFinanceirosCreditoSemData(paramsDto As DTOs.DTOReconhecimentoFinanceiro, ByRef contasVinculadas As List(Of Tuple(Of String, String))) As ReconhecimentoJurosObra
        Dim rjoDAO As New ReconhecimentoJurosObra
        Dim strSql As New StringBuilder
        Dim contaVinculada As String = String.Empty

        Try
            contaVinculada = AcharContaVinculada(paramsDto.ContaArquivo, contasVinculadas)

            With strSql
                .AppendLine(" SELECT * FROM ReconhecimentoJurosObra ")
                .AppendLine(" LEFT JOIN ReconhecimentoControleFinanceiro ")
                .AppendLine("    ON  ReconhecimentoControleFinanceiro.NumRJO_rcf = ReconhecimentoJurosObra.Num_RJO ")
                .AppendLine(" WHERE  Ativo_RJO = 0 ")
                .AppendLine(String.Format("    AND NO_OPERACAO = '{0}'", paramsDto.Operacao))
                .AppendLine(String.Format("    AND VR_PAGO_RJO = {0}", paramsDto.Valor.ToString().Replace(",", ".")))
                .AppendLine("    AND EmpresaEs_rcf IS NULL")
                .AppendLine(String.Format("    AND (SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}' OR", EscaparAspas(paramsDto.ContaArquivo)))
                .AppendLine(String.Format("         SUBSTRING(NU_CONTA_CORRENTE_RJO, PATINDEX('%[1-9]%', NU_CONTA_CORRENTE_RJO), LEN(NU_CONTA_CORRENTE_RJO)) = '{0}')", EscaparAspas(contaVinculada)))


            End With
            rjoDAO.LoadFromSqlRepository(strSql.ToString)

            Return rjoDAO

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles every single quote so the value stays inside a quoted SQL literal; for example,
    ''' d'agua becomes d''agua. Nothing is returned as it is, and String.Format then renders it as
    ''' an empty literal ''.
    ''' </summary>
    Private Shared Function EscaparAspas(valor As String) As String
        If valor Is Nothing Then
            Return valor
        End If
        Return valor.Replace("'", "''")
    End Function

#End Region

End Class
End Namespace
