' Validates and supports the receipt of financing installments that are matched to a sale through
' the financing contract number. It also manages the configuration values and bank-statement
' categories this receipt relies on. ValidarRecebimentoAssociativo finds the single sale whose
' contract matches and loads that sale's financing installment keys into a DTO. It then runs the
' block, maintenance, cancellation and accounting checks in a fixed order, stopping at the first
' failure. Statement lines are recognised by cutting a code and a description from fixed columns
' and matching them against TarifaAuditoriaCategoriaCap rows for bank 104 and categories 205 and
' 207, which are the rows the seeding routine inserts. Configuration lives in ConfigGerais, keyed
' by Configuracao_cfg, and every string placed in SQL text passes through EscaparAspas.
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Imports UAUADODB

Namespace Gerenciadores
    Partial Public Class GerRecebimento

#Region "Recebimento Financiamento Associativo"

        ''' <summary>
        ''' Valida se a parcela pode ser recebida.
        ''' </summary>
        ''' <param name="empresa">Empresa.</param>
        ''' <param name="banco">Banco de recebimento.</param>
        ''' <param name="numContratoFinanciamento">Número do contrato de financiamento CEF.</param>
        ''' <param name="conta">Conta de recebimento.</param>
        ''' <param name="data">Data de recebimento.</param>
        ''' <param name="valor">Valor recebido.</param>
        ''' <param name="numVenda">Retorna o número da venda.</param>
        ''' <param name="obra">Retorna o código da obra.</param>
        ''' <param name="receberVendasComSimulacaoDistrato">Indica se receberá parcelas de venda com simulação de distrato.</param>
        ''' <param name="dataVenda">Retorna a data da venda do contrato.</param>
        ''' <returns>
        ''' Uma string vazia caso todas as validações tenham sido satisfeitas.
        ''' Uma string com descrição de motivos do porquê a parcela não será recebida.
        ''' </returns>
        ''' <remarks>Motivos para a parcela não poder ser recebida: 
        ''' <list type="bullet">
        ''' <item> Venda com bloqueio</item>
        ''' <item> Venda com manutenção pendente</item>
        ''' <item> Cliente com bloqueio</item>
        ''' <item> Venda com simulação de distrato</item>
        ''' </list>
        ''' </remarks>
        Public Function ValidarRecebimentoAssociativo(empresa As String, banco As String, numContratoFinanciamento As String, conta As String, data As Date, valor As Double, ByRef numVenda As Int32, ByRef obra As String, receberVendasComSimulacaoDistrato As Boolean, ByRef dataVenda As Date) As String
            Dim mens As New StringBuilder
            Dim cliente As Int32 = 0
            ' One restriction checker serves both the sale check and the client check below.
            Dim objGerAnexo As New Talledex.UAU.Comp.GerAnexo
            Dim ocorrencia As String
            Dim descricao As String = String.Empty
            Dim objGerVenda As Talledex.UAU.Comp.GerVenda = New Talledex.UAU.Comp.GerVenda()
            ' Closes every failure message, so that messages concatenated for several receipts
            ' stay visually apart.
            Dim errSeparador As String = "-----------------------------------------------------------------------------------------------------------------------"
            ' PossuiParcelasDeFinanciamentoNaVenda fills this DTO with installment keys first, and
            ' company, obra and sale are set afterwards. It must pass through both steps in that
            ' order before VendaHistPendente reads it.
            Dim dtoConfVenda As New DTOParmsVendaHistPendente

            Try
                ' The header line carries the inputs and has no line break, so later failures can
                ' extend it with obra and sale. Format "Standard" writes the value with two
                ' decimals and group separators of the current culture; for example, 1234.5
                ' becomes "1,234.50" under en-US.
                mens.AppendFormat("Empresa: {0}, Banco: {1}, Conta: {2}, Data: {3}, Valor: {4}, Contrato financiamento: {5}", empresa, banco, conta, data.ToShortDateString, Format(valor, "Standard"), numContratoFinanciamento)

                ' Busca num_Ven da venda que possui na parcela a FK de ContratoCEF e retorna a obra e cliente
                If Not Me.PossuiSomenteUmaVendaAtivaParaContratoCEF(empresa, numContratoFinanciamento, numVenda, obra, cliente, dataVenda) Then
                    ' For zero matches or more than one matching sale, numVenda is -1 and obra is
                    ' empty, so no obra or sale is added. The first AppendLine ends the header
                    ' line and the second writes the reason.
                    mens.AppendLine.AppendLine("Motivo: Não foi encontrada nenhuma venda ativa ou com parcela a receber categorizada como financiamento ou foi encontrada mais de uma venda ativa para o mesmo número de contrato.")
                    mens.AppendLine("Para categorizar a parcela como financiamento, acesse a tela 'Tipo de parcela' no menu 'Geral', módulo 'Vendas'.")
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Valida se a venda possui parcelas categorizadas como financiamento no contas a receber. 
                ' Utilizado para carregar informações de validação de manutenção pendente e simulação de distrato.
                If Not Me.PossuiParcelasDeFinanciamentoNaVenda(empresa, numVenda, obra, dtoConfVenda) Then
                    ' From here on, each failure appends obra and sale to the header line before
                    ' ending it, then writes the reason.
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine
                    mens.AppendLine("Motivo: Não foi encontrada nenhuma parcela a receber da venda categorizada como parcela de financiamento.")
                    mens.AppendLine("Para categorizar a parcela como financiamento, acesse a tela 'Tipo de parcela' no menu 'Geral', módulo 'Vendas'.")
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Verifica se data de recebimento é menor que a data da venda do contrato
                If data < dataVenda Then
                    ' dataVenda comes from Data_Ven in the lookup. A receipt dated on the sale day
                    ' passes, and only an earlier date fails.
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine
                    mens.AppendLine("Motivo: A data de recebimento da parcela é menor que a data da venda.")
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Verifica se a venda possui bloqueio
                ocorrencia = $"VENDAS {numVenda}-{obra}"
                ' The key is built from sale and obra; for example, sale 15 on obra "OB01" gives
                ' "VENDAS 15-OB01". It is checked within the numeric company, and CInt throws for
                ' a non-numeric company. descricao receives the restriction text that is appended
                ' below.
                If Not objGerAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, ocorrencia, CInt(empresa), descricao) Then
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine
                    mens.AppendLine("Motivo: A venda possui bloqueio.")
                    mens.AppendLine(descricao)
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Valida se a venda possui manutenção pendente
                With dtoConfVenda
                    ' The Tudo validation type is requested, and these fields are set after the
                    ' installment keys were already added to the same DTO.
                    .Empresa = empresa
                    .Obra = obra
                    .NumeroVenda = numVenda
                    .TipoValidacao = Talledex.UAU.Comp.EnTipoValidacao.Tudo
                End With

                ' Only the Pendente flag of the result decides the outcome.
                If objGerVenda.VendaHistPendente(dtoConfVenda).Pendente Then
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine.AppendLine("Motivo: A venda possui manutenção pendente.")
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Verifica se parcela é referente a venda com distrato
                If Not receberVendasComSimulacaoDistrato AndAlso objGerVenda.VendaPossuiDistrato(empresa, obra, numVenda) Then
                    ' The cancellation lookup runs only when the caller did not allow such sales,
                    ' because AndAlso skips the query otherwise.
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine
                    mens.AppendLine("Motivo: A venda possui lançamento de distrato.")
                    mens.AppendLine("Para receber as parcelas de vendas com distrato, marque o checkbox 'Receber parcelas de vendas com simulação de distrato' nas Opções da auditoria.")
                    mens.AppendLine(errSeparador)

                    Return mens.ToString
                End If

                ' Verifica se contrato possui cliente com bloqueio
                ocorrencia = $"PESSOAS {cliente}"
                ' descricao is cleared so that text from the sale check cannot carry into this
                ' message. The client key looks like "PESSOAS 42" and is checked with company 0
                ' rather than the sale's company.
                descricao = String.Empty
                If Not objGerAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaLocacaoVendaObjeto, ocorrencia, 0, descricao) Then
                    mens.AppendFormat(", Obra: {0}, Venda: {1}, Cliente: {2}", obra, numVenda, cliente).AppendLine
                    mens.AppendLine("Motivo: O cliente da venda possui bloqueio.")
                    mens.AppendLine(descricao)
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Verifica se contrato não possui bloqueio de manutenção
                If objGerVenda.VendaBloqueadaEmManutencao(empresa, obra, numVenda) Then
                    ' This check is separate from the pending-maintenance check above; it asks
                    ' whether the sale is locked while in maintenance.
                    mens.AppendFormat(", Obra: {0}, Venda: {1}", obra, numVenda).AppendLine
                    mens.AppendLine("Motivo: A venda está em manutenção.")
                    mens.AppendLine(errSeparador)
                    Return mens.ToString
                End If

                ' Valida se o histórico do lançamento contábil de depósito está preenchido quando o histórico contábil é obrigatório
                Using objGerConfiguracoes As New Talledex.UAU.Comp.GerConfiguracoesUAU
                    ' The per-company setting counts as enabled only when it equals "SIM" ignoring
                    ' case. Any other value, including empty, disables the requirement.
                    Dim configHist As Boolean = IIf(objGerConfiguracoes.ConsultaConfigEmpresa(empresa, "WHistoricoContabil", "").ToUpper = "SIM", True, False)

                    ' When the requirement is enabled, the global ConfGeral/WHistoricoContabilDep
                    ' value must be non-empty. This message keeps the header without obra and
                    ' sale.
                    If configHist AndAlso String.IsNullOrEmpty(objGerConfiguracoes.ConsultarConfigGerais("ConfGeral", "WHistoricoContabilDep", "")) Then
                        mens.AppendLine.AppendLine("Motivo: O histórico do lançamento contábil está obrigatório e não foi preenchido o histórico do lançamento contábil do depósito.")
                        mens.AppendLine("Para configurar o histórico do lançamento contábil do depósito, acesse a tela 'Configurações do sistema' no menu 'Utilitários'.")
                        mens.AppendLine(errSeparador)
                        Return mens.ToString
                    End If
                End Using

                ' An empty string means every check passed.
                Return String.Empty
            Catch ex As Exception
                ' Errors, including data-access failures, propagate unchanged, and no partial
                ' message is returned.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Filters a batch of receipts and returns a new DTO that holds only the items whose check
        ''' message is empty. Each non-empty message is appended to mensValidacao, which is only
        ''' ever appended to, so any earlier content stays. The optional empresa defaults to 0.
        ''' </summary>
        Public Function ValidarParcelasRecebimentoAssociativo(recebimentos As DTORecebimentoAssociativo, ByRef mensValidacao As String, Optional empresa As Integer = Nothing) As DTORecebimentoAssociativo
            Dim contrato As String = String.Empty
            Dim numVenda As Integer
            Dim mens As String
            Dim dto As New DTORecebimentoAssociativo

            Try
                For Each dadosRecebimento As DTORecebimentoSimplificado In recebimentos.Recebimentos
                    ' Only the sale and obra outputs are used here. For no match or several
                    ' matches they come back as -1 and an empty string, and the literals passed
                    ' for client and date discard those outputs.
                    PossuiSomenteUmaVendaAtivaParaContratoCEF(dadosRecebimento.Empresa, dadosRecebimento.ContratoFinanciamento, numVenda, contrato, 0, Nothing)

                    ' PodeReceberParcelasFinanciamento decides the message from the found sale,
                    ' the receipt's own data and the optional empresa.
                    mens = PodeReceberParcelasFinanciamento(dadosRecebimento.Empresa, contrato, numVenda, dadosRecebimento.DataRecebimento, dadosRecebimento.ValorLiquidoRecebido, dadosRecebimento, dadosRecebimento.ContratoFinanciamento, dadosRecebimento.Banco, dadosRecebimento.Conta, empresa)

                    ' Accepted items keep their input order in the returned DTO.
                    If String.IsNullOrEmpty(mens) Then
                        dto.Recebimentos.Add(dadosRecebimento)
                    Else
                        mensValidacao &= mens
                    End If
                Next

                ' The input DTO is left unmodified. A fresh DTO is returned even when every item
                ' fails, in which case its Recebimentos list is empty.
                Return dto
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se contrato financiamento tem apenas uma venda ativa vinculada a ele.
        ''' </summary>
        ''' <param name="empresa">Empresa.</param>
        ''' <param name="contrato">Número do contrato.</param>
        ''' <param name="numVenda">Número da venda.</param>
        ''' <param name="obra">Código da obra.</param>
        ''' <returns>Caso haja somente uma venda ativa para o contrato, retorna a venda e retorna True. Senão, retorna -1 e False</returns>
        Private Function PossuiSomenteUmaVendaAtivaParaContratoCEF(empresa As String, contrato As String, ByRef numVenda As Int32, ByRef obra As String, ByRef cliente As Integer, ByRef dataVenda As Date) As Boolean
            ' Runs the contract lookup and accepts it only when exactly one sale row comes back.
            Dim sql As New StringBuilder
            Dim vendasDAO As New Talledex.UAU.Repositorio.Vendas
            Dim rsAux As New Talledex.UAU.DAL.UAUrecordset

            Try
                ' DISTINCT in the generated SQL collapses the many installment rows of one sale
                ' into a single row, so RecordCount counts sales.
                rsAux = vendasDAO.LoadSqlRecordset(BuscarContratoCEFPorParteSQL(empresa, contrato), Nothing, CommandTypeEnum.adCmdStoredProc)

                ' Zero rows and more than one sale both fail. In that case numVenda becomes -1,
                ' obra becomes empty and dataVenda becomes Nothing (Date.MinValue), while cliente
                ' keeps whatever value it had.
                If rsAux.EOF OrElse rsAux.RecordCount > 1 Then
                    numVenda = -1
                    obra = String.Empty
                    dataVenda = Nothing

                    Return False
                End If

                ' The field values reach the ByRef outputs through implicit conversion.
                numVenda = rsAux.Fields("Num_Ven").Value
                obra = rsAux.Fields("Obra_Ven").Value
                cliente = rsAux.Fields("Cliente_Ven").Value
                dataVenda = rsAux.Fields("Data_Ven").Value

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Builds a T-SQL batch that selects sales with status 0 that have at least one installment
        ''' whose type is flagged as financing and whose ContratoCEF_ven matches. The match takes
        ''' the last seven characters of the stored contract and keeps their first six, dropping the
        ''' final character. For example, a stored value of 8444001234567 yields 123456, so contrato
        ''' must equal those six characters. LEN &gt;= 6 excludes shorter stored values.
        ''' </summary>
        Private Function BuscarContratoCEFPorParteSQL(empresa As String, contrato As String) As String
            Dim sql As String

            Try
                ' CShort throws for a non-numeric company or one outside -32768 to 32767.
                ' @PartContrato is VARCHAR(20), so SQL Server truncates a longer fragment on
                ' assignment.
                sql = $"
DECLARE @Empresa as SMALLINT;         SET @Empresa      =  {CShort(empresa)};
DECLARE @PartContrato as VARCHAR(20); SET @PartContrato = '{EscaparAspas(contrato)}';

SELECT DISTINCT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven, Vendas.Data_Ven 
FROM Vendas 
INNER JOIN ContasReceber 
   ON  ContasReceber.NumVend_prc = Vendas.Num_Ven  
   AND ContasReceber.Empresa_prc = Vendas.Empresa_ven  
   AND ContasReceber.Obra_Prc    = Vendas.Obra_Ven 
INNER JOIN Parcelas 
   ON Parcelas.Tipo_par = ContasReceber.Tipo_Prc
WHERE  Vendas.Empresa_ven          = @Empresa
   AND Vendas.Status_Ven           = 0    
   AND Parcelas.Financiamento_par  = 1 
   AND LEN(Vendas.ContratoCEF_ven) >= 6
   AND LEFT(RIGHT(ContratoCEF_ven, 7), 6) = @PartContrato ;"

            Catch ex As Exception
                ' Any failure while building the text yields an empty string instead of SQL.
                Return String.Empty
            End Try

            Return sql
        End Function

        ''' <summary>
        ''' Busca parcelas categorizadas como 'Financiamento' em ContasReceber da venda.
        ''' </summary>
        ''' <param name="empresa">Empresa.</param>
        ''' <param name="numVenda">Número da venda.</param>
        ''' <param name="obra">Código da obra.</param>
        ''' <param name="dtoConfVenda">DTO com informações para validação da venda: Empresa, Obra, NumVenda, Parcela TipoValidacao</param>
        Private Function PossuiParcelasDeFinanciamentoNaVenda(empresa As String, numVenda As Integer, obra As String, ByRef dtoConfVenda As DTOParmsVendaHistPendente) As Boolean
            ' Loads every financing-flagged installment of the sale and registers each
            ' installment's key in dtoConfVenda. The DTO then carries these keys into the later
            ' pending-maintenance check. Returns False when the sale has no such installment.
            Dim sql As New StringBuilder
            Dim contasAReceberDAO As New Talledex.UAU.Repositorio.ContasReceber
            Dim rsAux As New Talledex.UAU.DAL.UAUrecordset

            Try
                sql.AppendLine("SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, ContasReceber.NumParc_Prc, ContasReceber.Tipo_Prc, ContasReceber.NumParcGer_Prc ")
                sql.AppendLine("FROM   Vendas")
                sql.AppendLine("INNER JOIN ContasReceber ")
                    sql.AppendLine("    ON  Empresa_prc = Vendas.Empresa_ven ")
                    sql.AppendLine("    AND ContasReceber.Obra_Prc = Vendas.Obra_Ven ")
                    sql.AppendLine("    AND ContasReceber.NumVend_prc = Vendas.Num_Ven ")
                sql.AppendLine("INNER JOIN Parcelas ")
                    sql.AppendLine("    ON  Tipo_par = ContasReceber.Tipo_Prc ")
                ' The company goes in as a number via CShort and obra is escaped. Unlike the
                ' lookup query, no status or contract filter applies here.
                sql.Append("WHERE  Empresa_prc = ").AppendLine(CShort(empresa))
                    sql.Append("        AND Obra_Prc = '").Append(EscaparAspas(obra)).AppendLine("'")
                    sql.Append("        AND NumVend_prc = ").AppendLine(numVenda)
                    sql.Append("        AND Parcelas.Financiamento_par = ").AppendLine(1)

                rsAux = contasAReceberDAO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' No rows means nothing is added to the DTO.
                If rsAux.EOF Then
                    Return False
                End If

                rsAux.MoveFirst()
                While Not rsAux.EOF
                    ' Each row adds one key made of type, installment number and general
                    ' installment number.
                    dtoConfVenda.AdicionarChaveParcela(rsAux.Fields("Tipo_Prc").Value, rsAux.Fields("NumParc_Prc").Value, rsAux.Fields("NumParcGer_Prc").Value)
                    rsAux.MoveNext()
                End While

                Return True
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Makes the ConfigGerais row keyed by origem hold config, treating an empty config as
        ''' removal. Returns False when there is nothing to remove or when any step throws, and True
        ''' otherwise.
        ''' </summary>
        Public Function GravaAtualizaConfigFinanciamentoAssociativo(origem As String, config As String) As Boolean
            Dim sql As New StringBuilder
            Dim rsAux As New Talledex.UAU.DAL.UAUrecordset
            Dim configDAO As New Talledex.UAU.Repositorio.ConfigGerais
            Dim item As String = ""

            Try
                sql.AppendLine("SELECT * ")
                sql.AppendLine("FROM ConfigGerais ")
                sql.AppendLine($"WHERE Configuracao_cfg = '{EscaparAspas(origem)}' ")

                rsAux = configDAO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                ' There are four cases: no row with an empty config returns False and writes
                ' nothing; no row with a value inserts; an existing row with an empty config
                ' deletes; an existing row with a value updates every row with that key. The
                ' non-short-circuit And is harmless here because both operands are plain
                ' comparisons.
                If rsAux.EOF And config = "" Then
                    Return False
                ElseIf rsAux.EOF And config <> "" Then
                    ' Item_cfg is chosen from the two known keys, and any other origem is inserted
                    ' with an empty item.
                    Select Case origem

                        Case "VctoResiduoRecebAssociativo1"
                            item = "Financeiro"
                        Case "VctoResiduoRecebAssociativo2"
                            item = "ProUau"
                    End Select

                    sql.Clear()
                    sql.AppendLine("INSERT INTO ")
                    sql.AppendLine("ConfigGerais (Item_cfg, Configuracao_cfg, Valor_cfg) ")
                    sql.AppendLine($"VALUES ('{EscaparAspas(item)}', '{EscaparAspas(origem)}', '{EscaparAspas(config)}')")
                    configDAO.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                ElseIf config = "" Then
                    sql.Clear()
                    sql.AppendLine("DELETE ")
                    sql.AppendLine("FROM ConfigGerais ")
                    sql.AppendLine($"WHERE Configuracao_cfg = '{EscaparAspas(origem)}'")
                    configDAO.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                Else
                    sql.Clear()
                    sql.AppendLine("UPDATE ConfigGerais ")
                    sql.AppendLine($"SET Valor_cfg = '{EscaparAspas(config)}' ")
                    sql.AppendLine($"WHERE Configuracao_cfg = '{EscaparAspas(origem)}'")
                    configDAO.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

                End If

            Catch ex As Exception
                ' Errors are not rethrown and surface only as False.
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Returns the first row's Valor_cfg, or an empty string when the key is absent. This
        ''' matches the save routine above, which deletes the row instead of storing an empty value.
        ''' </summary>
        Public Function CarregaConfigFinanciamentoAssociativo(origem As String) As String
            Dim sql As New StringBuilder
            Dim rsAux As New Talledex.UAU.DAL.UAUrecordset
            Dim configDAO As New Talledex.UAU.Repositorio.ConfigGerais

            Try
                sql.AppendLine("SELECT Valor_cfg ")
                sql.AppendLine(" FROM ConfigGerais ")
                sql.AppendLine($"WHERE Configuracao_cfg = '{EscaparAspas(origem)}' ")

                rsAux = configDAO.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                If rsAux.EOF Then
                    Return ""
                End If

                ' The value is returned through implicit conversion to String, and errors
                ' propagate.
                Return rsAux.Fields("Valor_cfg").Value
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Seeds TarifaAuditoriaCategoriaCap in one batch with eight rows: four statement history
        ''' texts for each of categories 205 and 207 on bank 104. Each row is flagged as an
        ''' associative receipt, has its other flags at 0, and records today's date and user ROOT.
        ''' RetornaConsultaFinanciamentoRecebimentoAssociativo reads these rows back. The batch does
        ''' not look for existing rows, so each run inserts all eight again unless a table
        ''' constraint rejects them.
        ''' </summary>
        Private Sub CargaInicialRecebimentoAssociativoExtrato()
            Try
                Dim daoExtWorkaround As New Repositorio.TarifaAuditoriaCategoriaCap
                Dim sql As String = "
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (205, 104, 'C VAL FIN', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (205, 104, 'CRE D IMOB', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (205, 104, 'CREDITO HAB DESBLOQUEADO', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (205, 104, 'CR DESBLOQ', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (207, 104, 'C VAL FIN', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (207, 104, 'CRE D IMOB', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (207, 104, 'CREDITO HAB DESBLOQUEADO', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');
                        INSERT INTO TarifaAuditoriaCategoriaCap ( 
                          NumCatLancExt_tac, Banco_tac, HistLancExtrato_tac, RecebAssociativo_tac, GeraControleFin_tac, TipoControleFinanceiro_tac, UtilizaMesLancNoMesPL_tac, ConsideraParteDescricao_tac, DataCad_tac, UsCad_tac 
                        ) VALUES (207, 104, 'CR DESBLOQ', 1, 0, 0, 0, 0, CAST(GETDATE() AS DATE), 'ROOT');"

                ' Executed as plain text without parameters; a failure is rethrown to the caller.
                daoExtWorkaround.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw

            End Try
        End Sub

        ''' <summary>
        ''' Recognises a financing payment in a single statement line, read as fixed-width text of
        ''' at most 240 characters. Longer lines are rejected at once.
        ''' </summary>
        Public Function LinhaExtratoEhPgtoFinanciamento(banco As Short, linhaArquivo As String, dadosBaixaFinanciamento As Repositorio.TarifaAuditoriaCategoriaCap) As Boolean
            Try
                If linhaArquivo.Length > 240 Then
                    Return False
                End If

                ' Columns are zero-based: three characters from index 169 (positions 170 to 172)
                ' form the code, and 25 from index 176 (positions 177 to 201) form the
                ' description. Both are upper-cased and trimmed. A line shorter than 201
                ' characters makes Substring throw, and the Catch returns False.
                Dim codBaixa As String = linhaArquivo.Substring(169, 3).ToUpper.Trim
                Dim descrBaixa As String = linhaArquivo.Substring(176, 25).ToUpper.Trim

                ' codBaixa is converted implicitly to Short at this call. A code that is blank or
                ' not numeric throws during the conversion and also ends in False.
                Return PesquisarDadosRecebimentoAssociativoExtrato(banco, codBaixa, descrBaixa, dadosBaixaFinanciamento)

            Catch ex As Exception
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Builds a filter from bank, code and description and reports whether any loaded category
        ''' row satisfies it. It returns False at once only when all three are unset, meaning bank
        ''' and code are not positive and the description is empty. A null description throws on
        ''' Length and yields False through the Catch.
        ''' </summary>
        Public Function PesquisarDadosRecebimentoAssociativoExtrato(banco As Short, codBaixa As Short, descrBaixa As String, dadosBaixaFinanciamento As Repositorio.TarifaAuditoriaCategoriaCap) As Boolean
            Dim filtroBaixa As New FiltroBaixaFinanciamento
            filtroBaixa.Banco = banco
            filtroBaixa.CodBaixa = codBaixa
            filtroBaixa.DescrBaixa = descrBaixa

            Try
                If filtroBaixa.Banco <= 0 AndAlso filtroBaixa.CodBaixa <= 0 AndAlso filtroBaixa.DescrBaixa.Length = 0 Then
                    Return False
                End If

                ' The repository is loaded on first use or reused when it already holds records.
                ' Since the parameter is passed by value, only this local reference receives the
                ' loaded instance.
                dadosBaixaFinanciamento = CarregarDadosRecebimentoFinanciamentoViaExtrado(dadosBaixaFinanciamento)
                ' Each row is read as TarifaAuditoriaCategoriaCapInfo and tested with
                ' filtroBaixa.AtendeFiltro, and a single match is enough for True.
                Return dadosBaixaFinanciamento.GetToList(Of Repositorio.TarifaAuditoriaCategoriaCapInfo).Where(AddressOf filtroBaixa.AtendeFiltro).Count > 0
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Loads the financing categories only when ger is Nothing or has no records. A repository
        ''' that already holds records is returned untouched, whatever query filled it. Because ger
        ''' is ByRef, the caller's variable receives the new instance. On failure an empty
        ''' repository is returned, so later filtering finds no match.
        ''' </summary>
        Public Function CarregarDadosRecebimentoFinanciamentoViaExtrado(ByRef ger As Repositorio.TarifaAuditoriaCategoriaCap) As Repositorio.TarifaAuditoriaCategoriaCap
            Try
                If IsNothing(ger) OrElse ger.QuantidadeRegistros <= 0 Then
                    ger = New Repositorio.TarifaAuditoriaCategoriaCap
                    ger.CarregarConsulta(RetornaConsultaFinanciamentoRecebimentoAssociativo)
                End If

                Return ger
            Catch ex As Exception
                Return New Repositorio.TarifaAuditoriaCategoriaCap
            End Try
        End Function

        Public Function RetornaConsultaFinanciamentoRecebimentoAssociativo() As String
            ' The bank and category numbers here match the rows written by
            ' CargaInicialRecebimentoAssociativoExtrato.
            Return "SELECT Banco_tac, NumCatLancExt_tac, HistlancExtrato_tac FROM TarifaAuditoriaCategoriaCap
                    WHERE Banco_tac = 104
                    AND NumCatLancExt_tac IN (205, 207) "
        End Function

        Private Function EscaparAspas(valor As String) As String
            ' Doubles single quotes so that a value can sit inside a SQL string literal; for
            ' example, a'b becomes a''b. Nothing becomes an empty string.
            Return If(valor, String.Empty).Replace("'", "''")
        End Function

#End Region

    End Class

End Namespace
