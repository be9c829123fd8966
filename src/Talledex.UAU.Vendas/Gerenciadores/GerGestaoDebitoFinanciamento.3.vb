' Turns one financial entry (an EntSaiEmpAplic row) into one new entry per financing record and
' keeps the related recognition and log records for these entries. The migration copies the source
' row once for each record in the debit list and then once for each record in the credit list,
' each time with a new control number and that record's paid value, then runs the link-removal
' SQL, all between one Begin and one Commit. The message builder walks the same two record sets to
' describe them in text. The other helpers find the sale by contract number, fill and write log
' entries, and insert or update the recognition record. Where the code turns Operacao into an
' entry direction, 0 becomes 1 and any other value becomes 0.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Dal.Interfaces
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.CalculoParcelas
Imports VBA
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Cobranca.Services
Imports Talledex.UAU.Injector


Namespace Gerenciadores

    Partial Public Class GerGestaoDebitoFinanciamento


        ''' <summary>
        ''' Returns one DTO per inserted entry, in the order the records were read: all debit
        ''' records first, then all credit records. Each DTO copies the identity fields of paramsDto
        ''' but takes Num_es and Valor_es from the inserted row, so callers get the new numbers, not
        ''' the source number.
        ''' </summary>
        Private Function MigrarControleFinanceiroDeAcordoComLancamentosFinanciamento(paramsDto As DTOReconhecimentoFinanceiro, lancamentos As ReconhecimentoJurosObra, lancamentosCredito As ReconhecimentoJurosObra) As List(Of DTOReconhecimentoFinanceiro)

            ' The Begin, Commit and Rollback calls below all go through this one instance, so the
            ' inserts and the link removal share one transaction.
            Dim transManager As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
            Dim lstNumerosControle As List(Of DTOReconhecimentoFinanceiro) = New List(Of DTOReconhecimentoFinanceiro)()
            Dim gerNumControle As New GerNumControl()
            Dim sqlMigracaoES As StringBuilder = New StringBuilder()
            Dim rsMigracaoES As UAUADODB.Recordset = New UAUADODB.Recordset()
            Dim lancementFinanceiro As ReconhecimentoJurosObra = New ReconhecimentoJurosObra()
            Dim dtoReconhecimentoFinanceiro As DTOReconhecimentoFinanceiro
            Dim gerRecebimentos As GerRecebimento = New GerRecebimento()
            Dim sqlCampos As StringBuilder = New StringBuilder()

            Try

                ' Rewinds both sets so the loops start at the first row even if a cursor was moved
                ' earlier. The credit set may have no view at all, so it is checked for Nothing
                ' before it is rewound.
                If Not lancamentos.DefaultView.BOF Then lancamentos.DefaultView.MoveFirst()
                If Not IsNothing(lancamentosCredito.DefaultView) AndAlso Not lancamentosCredito.DefaultView.BOF Then lancamentosCredito.DefaultView.MoveFirst()

                ' The transaction starts only after rewinding, so everything from the first insert
                ' to the link removal is committed or rolled back together.
                transManager.BeginTransaction()
                ' This prefix is built once and joined to a new SELECT on each pass. OUTPUT
                ' Inserted.* sends the new row back in the recordset, so Num_es and Valor_es can
                ' be read without a second query.
                sqlMigracaoES.AppendLine("INSERT INTO EntSaiEmpAplic (Empresa_es, Banco_es, Conta_es, Num_es, EntSai_es, Obra_es, Data_es, Usuario_es,
                                    Valor_es, Natureza_es, Cap_es, MesPL_es, NumDoc_es, Emissao_es, HistLanc_es, CategMovFin_es, NumAplic_es,
                                    StatusAplic_es, NumSeq_es, Anexos_es, DataCad_es, LancManual_es, PossuiLink_es, DataExtratoAud_es, TipoControle_es,
                                    ClienteVenda_es, NumDev_es, ObraFisc_es)  OUTPUT Inserted.* ")

                While Not lancamentos.DefaultView.EOF
                    ' The builder is reused across passes, so it must be cleared or each statement
                    ' would carry the previous SELECT as well.
                    sqlCampos.Clear()
                    ' GeraNumControl is called once per record, so each copy gets its own number.
                    ' The paid value is written as a literal with its decimal comma turned into a
                    ' dot, so 1234,56 becomes 1234.56 and SQL reads it as a number. Every other
                    ' column is copied from the source row.
                    sqlCampos.AppendLine($"SELECT Empresa_es,  Banco_es, Conta_es, {gerNumControle.GeraNumControl("Controles-Financeiros", paramsDto.Empresa)} AS Num_es,
                                      {IIf(paramsDto.Operacao = 0, 1, 0)} AS EntSai_es, Obra_es, Data_es, Usuario_es, {lancamentos.GetColumn("VR_PAGO_RJO").ToString().Replace(",", ".")} AS Valor_es,
                                      Natureza_es, Cap_es, MesPL_es, NumDoc_es,  Emissao_es, HistLanc_es, CategMovFin_es, NumAplic_es, StatusAplic_es, 
                                      NumSeq_es, Anexos_es, DataCad_es, LancManual_es, PossuiLink_es, DataExtratoAud_es, TipoControle_es, 
                                      ClienteVenda_es, NumDev_es, ObraFisc_es FROM   EntSaiEmpAplic ")
                    ' These five conditions pick the source entry from paramsDto. Apostrophes in
                    ' the account are doubled so the quoted literal stays intact. The direction
                    ' filter uses the same 0 to 1 mapping as the SELECT list.
                    sqlCampos.AppendLine($"WHERE  Empresa_es = {paramsDto.Empresa} AND Banco_es = {paramsDto.Banco}
                                        AND Conta_es = '{Replace(paramsDto.Conta, "'", "''")}' AND Num_es = {paramsDto.NumeroEntradaSaida} 
                                        AND EntSai_es = {IIf(paramsDto.Operacao = 0, 1, 0)}")

                    ' The returned recordset holds the row produced by OUTPUT, and the DTO below
                    ' reads from it.
                    rsMigracaoES = lancementFinanceiro.ExecuteSql(sqlMigracaoES.ToString() & sqlCampos.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    ' ControleFinanceiroReconhecido is set to 0, so every migrated entry leaves
                    ' here marked as not yet recognized.
                    dtoReconhecimentoFinanceiro = New DTOReconhecimentoFinanceiro() With {
                        .Empresa = paramsDto.Empresa,
                        .Banco = paramsDto.Banco,
                        .Conta = paramsDto.Conta,
                        .Operacao = paramsDto.Operacao,
                        .NumeroEntradaSaida = rsMigracaoES.Fields("Num_es").Value,
                        .ControleFinanceiroReconhecido = 0,
                        .VendaParcelaGerada = paramsDto.VendaParcelaGerada,
                        .CNPJ = paramsDto.CNPJ,
                        .Data = paramsDto.Data,
                        .Valor = rsMigracaoES.Fields("Valor_es").Value,
                        .Tipo = paramsDto.Tipo,
                        .Usuario = paramsDto.Usuario
                    }

                    lstNumerosControle.Add(dtoReconhecimentoFinanceiro)
                    lancamentos.MoveNext()
                End While

                ' The credit set is optional. When it has a view, each of its records gets the
                ' same copy-and-insert step as the debit records.
                If Not IsNothing(lancamentosCredito.DefaultView) Then
                    While Not lancamentosCredito.DefaultView.EOF
                        sqlCampos.Clear()
                        ' These columns have no aliases, unlike the debit SELECT. INSERT ...
                        ' SELECT matches columns by position, so the statement inserts the same
                        ' data, and the DTO still reads Num_es and Valor_es from the OUTPUT row.
                        sqlCampos.AppendLine($"SELECT Empresa_es,  Banco_es, Conta_es, {gerNumControle.GeraNumControl("Controles-Financeiros", paramsDto.Empresa)},
                                      {IIf(paramsDto.Operacao = 0, 1, 0)}, Obra_es, Data_es, Usuario_es, {lancamentosCredito.GetColumn("VR_PAGO_RJO").ToString().Replace(",", ".")},
                                      Natureza_es, Cap_es, MesPL_es, NumDoc_es, Emissao_es, HistLanc_es, CategMovFin_es, NumAplic_es, StatusAplic_es, 
                                      NumSeq_es, Anexos_es, DataCad_es, LancManual_es, PossuiLink_es, DataExtratoAud_es, TipoControle_es, 
                                      ClienteVenda_es, NumDev_es, ObraFisc_es FROM   EntSaiEmpAplic ")
                        sqlCampos.AppendLine($"WHERE  Empresa_es = {paramsDto.Empresa} AND Banco_es = {paramsDto.Banco}
                                        AND Conta_es = '{Replace(paramsDto.Conta, "'", "''")}' AND Num_es = {paramsDto.NumeroEntradaSaida} 
                                        AND EntSai_es = {IIf(paramsDto.Operacao = 0, 1, 0)}")

                        rsMigracaoES = lancementFinanceiro.ExecuteSql(sqlMigracaoES.ToString() & sqlCampos.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                        dtoReconhecimentoFinanceiro = New DTOReconhecimentoFinanceiro() With {
                            .Empresa = paramsDto.Empresa,
                            .Banco = paramsDto.Banco,
                            .Conta = paramsDto.Conta,
                            .Operacao = paramsDto.Operacao,
                            .NumeroEntradaSaida = rsMigracaoES.Fields("Num_es").Value,
                            .ControleFinanceiroReconhecido = 0,
                            .VendaParcelaGerada = paramsDto.VendaParcelaGerada,
                            .CNPJ = paramsDto.CNPJ,
                            .Data = paramsDto.Data,
                            .Valor = rsMigracaoES.Fields("Valor_es").Value,
                            .Tipo = paramsDto.Tipo,
                            .Usuario = paramsDto.Usuario
                        }

                        lstNumerosControle.Add(dtoReconhecimentoFinanceiro)
                        lancamentosCredito.MoveNext()
                    End While
                End If

                'Marca os relacionamentos dos lançamentos migrados como excluidos
                Dim sqlDeleteRelacionamentos = gerRecebimentos.MontaExcluirControleFinanceiroRecebePgtoPorVinculo(paramsDto.Empresa, paramsDto.Banco, paramsDto.Conta, paramsDto.NumeroEntradaSaida, IIf(paramsDto.Operacao = 0, 1, 0))
                ' Runs after every insert and before the commit, so it is covered by the same
                ' commit or rollback as the new entries.
                lancementFinanceiro.ExecuteSql(sqlDeleteRelacionamentos, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                transManager.CommitTransaction()

                Return lstNumerosControle

            Catch ex As Exception
                ' Any failure, whether in number generation, an insert or the link removal, undoes
                ' the open transaction. Throw then passes the original exception up with its stack
                ' unchanged.
                transManager.RollbackTransaction()
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Builds a text block: a title line, then six labelled lines and a separator for each
        ''' debit record, followed by the same lines for each credit record. Values are printed as
        ''' GetColumn returns them, without formatting. When both sets are empty, only the title and
        ''' first separator are returned.
        ''' </summary>
        Private Function MontarMsgLancamentosValoresDiferentesDoControle(paramsDto As DTOReconhecimentoFinanceiro, lancamentos As ReconhecimentoJurosObra, lancamentosCredito As ReconhecimentoJurosObra) As String

            Dim strMsgLancamentosEncontrados As StringBuilder = New StringBuilder()
            Try

                ' Rewinds the same way as the migration, so calling this before or after it lists
                ' every record from the start.
                If Not lancamentos.DefaultView.BOF Then lancamentos.DefaultView.MoveFirst()
                If Not IsNothing(lancamentosCredito.DefaultView) AndAlso Not lancamentosCredito.DefaultView.BOF Then lancamentosCredito.DefaultView.MoveFirst()

                strMsgLancamentosEncontrados.AppendLine("Lançamentos de financiamento identificados:")
                strMsgLancamentosEncontrados.AppendLine("___________________________________________________________")

                While Not lancamentos.DefaultView.EOF
                    strMsgLancamentosEncontrados.AppendLine($"Número lançamento : {lancamentos.GetColumn("Num_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine($"CNPJ empresa : {lancamentos.GetColumn("NU_CNPJ_CONSTRUTORA_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine($"Cliente contrato : {lancamentos.GetColumn("NO_MUTUARIO_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine($"Nº contrato : {lancamentos.GetColumn("NU_CONTRATO_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine($"Valor pago : {lancamentos.GetColumn("VR_PAGO_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine($"Conta : {lancamentos.GetColumn("NU_CONTA_CORRENTE_RJO")}")
                    strMsgLancamentosEncontrados.AppendLine("___________________________________________________________")
                    lancamentos.MoveNext()
                End While

                If Not IsNothing(lancamentosCredito.DefaultView) Then
                    While Not lancamentosCredito.DefaultView.EOF
                        strMsgLancamentosEncontrados.AppendLine($"Número lançamento : {lancamentosCredito.GetColumn("Num_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine($"CNPJ empresa : {lancamentosCredito.GetColumn("NU_CNPJ_CONSTRUTORA_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine($"Cliente contrato : {lancamentosCredito.GetColumn("NO_MUTUARIO_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine($"Nº contrato : {lancamentosCredito.GetColumn("NU_CONTRATO_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine($"Valor pago : {lancamentosCredito.GetColumn("VR_PAGO_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine($"Conta : {lancamentosCredito.GetColumn("NU_CONTA_CORRENTE_RJO")}")
                        strMsgLancamentosEncontrados.AppendLine("___________________________________________________________")
                        lancamentosCredito.MoveNext()
                    End While
                End If

                Return strMsgLancamentosEncontrados.ToString()

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Maps the DTO's identity fields, the reason code and the user onto a new log record.
        ''' Obs_lrcf is set only when the observation is not blank after trimming, so a text of
        ''' spaces leaves it unset. Nothing is written to the database here.
        ''' </summary>
        Private Function PreencherLogReconhecimentoControleFinanceiro(pramsDto As DTOReconhecimentoFinanceiro, codigoLog As Integer, Optional observacao As String = "") As LogReconhecimentoControleFinanceiroInfo

            Dim info As LogReconhecimentoControleFinanceiroInfo = New LogReconhecimentoControleFinanceiroInfo()

            Try

                With info
                    .EmpresaEs_lrcf = pramsDto.Empresa
                    .BancoEs_lrcf = pramsDto.Banco
                    .ContaEs_lrcf = pramsDto.Conta
                    .NumEs_lrcf = pramsDto.NumeroEntradaSaida
                    .EntSaiEs_lrcf = pramsDto.Operacao
                    .CodMotivo_lrcf = codigoLog
                    .UsrCad_lrcf = pramsDto.Usuario

                    If Not String.IsNullOrEmpty(Trim(observacao)) Then
                        .Obs_lrcf = observacao.ToString()
                    End If

                    ' DateTime.Now keeps the time of day, while the recognition record below
                    ' stores only the date through Today().
                    .DataCad_lrcf = DateTime.Now

                End With

                Return info

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Finds sales whose contract number matches the DTO and whose items use a product set up
        ''' for the DTO's company, bank and account. Returns the number of sales found. The DTO's
        ''' obra, sale number and client are filled only when exactly one sale matches. For example,
        ''' two matches return 2 and leave those fields unchanged, so the caller tells the cases
        ''' apart by the count.
        ''' </summary>
        Private Function EncontrarVendaPeloContratoDoDRC(parmsDto As DTOReconhecimentoFinanceiro) As Integer

            Dim gerDrc As ReconhecimentoControleFinanceiro = New ReconhecimentoControleFinanceiro()
            Dim sqlVendaContrato As StringBuilder = New StringBuilder()

            Try

                With sqlVendaContrato
                    .AppendLine("DECLARE @Empresa	AS SMALLINT ")
                    .AppendLine("DECLARE @Banco		AS INT ")
                    .AppendLine("DECLARE @Conta		AS VARCHAR(20) ")
                    .AppendLine("DECLARE @Contrato	AS VARCHAR(20) ")
                    ' Company and bank are inserted as numbers. Account and contract are inserted
                    ' as quoted text with apostrophes doubled, and then only variables are used in
                    ' the query.
                    .AppendLine($"SET @Empresa	= {parmsDto.Empresa} ")
                    .AppendLine($"SET @Banco	= {parmsDto.Banco} ")
                    .AppendLine($"SET @Conta	= '{Replace(parmsDto.Conta, "'", "''")}' ")
                    .AppendLine($"SET @Contrato	= '{Replace(parmsDto.NumeroContrato, "'", "''")}' ")
                    ' Current and received sales, and their items, are combined with UNION, so
                    ' rows found in both tables count once. DISTINCT then collapses a sale that
                    ' has several matching products into one row, so the count reflects sales, not
                    ' items.
                    .AppendLine("SELECT DISTINCT Empresa_ven [Empresa] ,Obra_Ven [Obra] ,Num_Ven [NumVenda] ,ContratoCEF_ven [NumeroContrato] ,Cliente_Ven [CodCliente] ")
                    .AppendLine("FROM   ( SELECT Empresa_ven ,Obra_Ven ,Num_Ven ,ContratoCEF_ven ,Cliente_Ven FROM Vendas ")
                    .AppendLine("          UNION ")
                    .AppendLine("         SELECT Empresa_vrec ,Obra_Vrec ,Num_Vrec ,ContratoCEF_vrec ,Cliente_VRec FROM VendasRecebidas ")
                    .AppendLine("       ) AS Vendas ")
                    .AppendLine("       INNER JOIN (  SELECT Empresa_itv ,NumVend_Itv ,Obra_Itv ,Produto_Itv FROM   ItensVenda ")
                    .AppendLine("                      UNION ")
                    .AppendLine("                     SELECT Empresa_itr ,NumVend_Itr ,Obra_Itr ,Produto_Itr FROM   ItensRecebidas ")
                    .AppendLine("                  )  AS ItensVenda ON  Vendas.Empresa_ven = ItensVenda.Empresa_itv ")
                    .AppendLine("                  AND Vendas.Obra_Ven = ItensVenda.Obra_Itv ")
                    .AppendLine("                  AND Vendas.Num_Ven = ItensVenda.NumVend_Itv ")
                    ' The company, bank and account filters sit in the join. A sale's items must
                    ' match a configured product of that account to be counted.
                    .AppendLine("       INNER JOIN ConfigReconhecimentoJurosObra ON  ConfigReconhecimentoJurosObra.EmpresaOrigem_crjo = @Empresa ")
                    .AppendLine("                  AND ConfigReconhecimentoJurosObra.NumBanco_crjo = @Banco ")
                    .AppendLine("                  AND ConfigReconhecimentoJurosObra.Conta_crjo = @Conta ")
                    .AppendLine("                  AND ItensVenda.Produto_Itv = ConfigReconhecimentoJurosObra.NumProd_crjo ")
                    .AppendLine("WHERE  Vendas.ContratoCEF_ven = @Contrato")
                End With

                gerDrc.LoadFromSqlRepository(sqlVendaContrato.ToString(), Nothing)

                ' A count of 0 or of 2 or more leaves the DTO as it was.
                If gerDrc.RowCount = 1 Then
                    parmsDto.CodigoDaObra = gerDrc.GetColumn("Obra")
                    parmsDto.NumeroVenda = gerDrc.GetColumn("NumVenda")
                    parmsDto.CodigoCliente = gerDrc.GetColumn("CodCliente")
                End If

                Return gerDrc.RowCount

            Catch ex As Exception
                Throw
            End Try

        End Function

        Private Sub GravarLogReconhecimentoControleFinanceiro(infoLog As LogReconhecimentoControleFinanceiroInfo)

            Try
                ' The data object is disposed as soon as the insert finishes or fails.
                Using gerLogRCF As LogReconhecimentoControleFinanceiro = New LogReconhecimentoControleFinanceiro()
                    gerLogRCF.Insert(infoLog)
                End Using
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Creates the recognition record for the entry given by paramsDto, with its user and the
        ''' current date. A second call for the same key returns early and writes nothing.
        ''' </summary>
        Public Sub GravarReconhecimentoFinanceiro(paramsDto As DTOReconhecimentoFinanceiro)

            ' Grava o reconhecimento do controle financeiro
            Dim sqlGravarReconhecimento As StringBuilder = New StringBuilder()
            Dim infoRcf As ReconhecimentoControleFinanceiroInfo = New ReconhecimentoControleFinanceiroInfo()
            Dim gerRcf As ReconhecimentoControleFinanceiro = New ReconhecimentoControleFinanceiro()
            Try
                'Verifica se o reconhecimento já existem, evitando a violação de chave primária
                gerRcf.LoadByPrimaryKey(paramsDto.Banco, paramsDto.Conta, paramsDto.Empresa, IIf(paramsDto.Operacao = 0, 1, 0), paramsDto.NumeroEntradaSaida)
                ' Any existing row for the key ends the method with no update, so an existing
                ' record's user and date are kept.
                If gerRcf.RowCount > 0 Then Return
                infoRcf.EmpresaEs_rcf = paramsDto.Empresa
                infoRcf.BancoEs_rcf = paramsDto.Banco
                infoRcf.ContaEs_rcf = paramsDto.Conta
                ' Stores the mapped direction, the same value that the key lookup above uses.
                infoRcf.EntSaiEs_rcf = IIf(paramsDto.Operacao = 0, 1, 0)
                infoRcf.NumEs_rcf = paramsDto.NumeroEntradaSaida
                infoRcf.UsrCad_rcf = paramsDto.Usuario
                infoRcf.DataCad_rcf = Today()
                gerRcf.Insert(infoRcf)
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Updates an existing recognition record in place and does nothing when none exists for
        ''' the key. Only fields with non-empty DTO values are overwritten, so empty values never
        ''' erase stored data.
        ''' </summary>
        Private Sub AtualizarReconhecimentoFinanceiro(paramsDto As DTOReconhecimentoFinanceiro)

            Dim infoRcf As ReconhecimentoControleFinanceiroInfo = New ReconhecimentoControleFinanceiroInfo()
            Try
                Using gerRcf As ReconhecimentoControleFinanceiro = New ReconhecimentoControleFinanceiro()
                    gerRcf.LoadByPrimaryKey(paramsDto.Banco, paramsDto.Conta, paramsDto.Empresa, IIf(paramsDto.Operacao = 0, 1, 0), paramsDto.NumeroEntradaSaida)

                    If gerRcf.RowCount > 0 Then
                        infoRcf = gerRcf.GetInfoData()

                        With infoRcf
                            ' The juros-obra number is set on its own condition, apart from the
                            ' sale fields.
                            If Not String.IsNullOrEmpty(paramsDto.NumeroReconhecimentoJurosObra) Then .NumRJO_rcf = paramsDto.NumeroReconhecimentoJurosObra
                            ' All four sale fields, including the recognized flag, depend on
                            ' CodigoDaObra alone. For example, a DTO with a juros-obra number but
                            ' no obra changes only NumRJO_rcf and leaves the flag as it was. The
                            ' company written here is paramsDto.Empresa.
                            If Not String.IsNullOrEmpty(paramsDto.CodigoDaObra) Then .EmpVendaOrigem_rcf = paramsDto.Empresa
                            If Not String.IsNullOrEmpty(paramsDto.CodigoDaObra) Then .ObraVendaOrigem_rcf = paramsDto.CodigoDaObra
                            If Not String.IsNullOrEmpty(paramsDto.CodigoDaObra) Then .NumVendaOrigem_rcf = paramsDto.NumeroVenda
                            If Not String.IsNullOrEmpty(paramsDto.CodigoDaObra) Then .ControleFinanceiroReconhecido_rcf = True
                        End With

                        ' Alter is called only after the record was loaded, so it always receives
                        ' data taken from GetInfoData with only the fields above changed.
                        gerRcf.Alter(infoRcf)
                    End If
                End Using
            Catch ex As Exception
                Throw
            End Try

        End Sub

    End Class
End Namespace
