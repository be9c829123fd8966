' Writes receipt status and accounting data to the proposal and receivable tables, and checks card
' transactions (NSU, authorization code, terminal, modality, installment count) against sale and
' proposal receipts. Most methods build SQL text in a StringBuilder, escape string values through
' LiteralTextoSql, and run it with ExecuteSql or LoadSqlRecordset on a data object that supplies
' table and column names. Status_Prc 1 marks a receivable installment as selected for receipt
' separation: AtualizaParcelaSeparadaParaRecebimento sets it,
' ParcelaJaFoiSelecionadaParaRecebimento tests it, and AlteraStatusParcela returns every selected
' installment of an obra to 0. The card checks build on each other: the Valida methods read the
' first row of the NSU lookup methods, and the terminal and modality checks read the first row of
' RetornaTerminalViculadoNSU. Every Catch rethrows unchanged, so all errors reach the caller.
Imports System.Text
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.DTOs.RelatoriosTroco

Namespace Gerenciadores
''' <summary>
''' Classe de Gerenciamento de Recebimento
''' </summary>
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Sets the accounting date on the PropostaRecebePgtoDiv rows whose parent PropostaRecebePgto
    ''' matches the receipt number, type, contract and company. The date is written as a quoted
    ''' month/day/year literal, so day 5 of month 3 becomes 03/05 followed by the four-digit year.
    ''' </summary>
    Public Sub GravaDataParcContabilizadaProposta(ByVal empresa As Integer, ByVal numReceb As Integer, ByVal numCont As Integer, ByVal tipo As String, ByVal data As Date)
        Dim RecPgtoDivMovtoObj As New PropostaRecebePgtoDiv
        Dim sql As New StringBuilder()
        Try
            With sql
                ' The UPDATE target is the division table and the FROM/INNER JOIN limits it to
                ' divisions of the matching payment records. This UPDATE … FROM form is
                ' Transact-SQL syntax.
                .Append(" UPDATE " & RecPgtoDivMovtoObj.QuerySource & " SET ")
                .Append(RecPgtoDivMovtoObj.ColumnNamesCOM.DataContabil_rpd & " = '" & Format(data, "MM/dd/yyyy") & "' ")
                .Append(" FROM  PropostaRecebePgto ")
                .Append(" INNER JOIN PropostaRecebePgtoDiv ")
                .Append(" On PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg ")
                .Append(" WHERE ")
                ' Numeric keys go into the text as they are. Only the string type value is escaped
                ' and quoted.
                .Append(PropostaRecebePgto.ColumnNames.NumReceb_prpg & " = " & numReceb & " AND ")
                .Append(PropostaRecebePgto.ColumnNames.Tipo_prpg & " = '" & LiteralTextoSql(tipo) & "' AND ")
                .Append(PropostaRecebePgto.ColumnNames.NumCont_prpg & " = " & numCont & " AND ")
                .Append(PropostaRecebePgto.ColumnNames.Empresa_prpg & " = " & empresa)
            End With
            RecPgtoDivMovtoObj.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets Status_ppr to 1 on the received installment with this number, but only when its
    ''' Valor_ppr is at most 0.01. A row with 0.005 is updated, while one with 0.02 keeps its
    ''' status. A remaining value of up to one cent therefore counts as settled.
    ''' </summary>
    Public Sub AtualizaStatusParcelaProposta(ByVal NumParcelasRecebidas As Integer)
        Dim recebidoPropostaObj As New PropostaParcelaRecebida
        Dim sql As New StringBuilder()
        Try
            With sql
                .Append(" UPDATE " & recebidoPropostaObj.QuerySource & " SET ")
                .Append(recebidoPropostaObj.ColumnNamesCOM.Status_ppr & " = 1 ")
                .Append(" WHERE ")
                .Append(recebidoPropostaObj.ColumnNamesCOM.Num_ppr & " = " & NumParcelasRecebidas & " AND ")
                .Append(recebidoPropostaObj.ColumnNamesCOM.Valor_ppr & " <= " & "0.01")
            End With
            recebidoPropostaObj.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a ContasReceber row matches the full key (company, obra, sale,
    ''' installment, general installment, type) and already has Status_Prc 1. Only the existence of
    ''' such a row is used. The loaded Status_Prc column is never read because the filter already
    ''' fixes its value.
    ''' </summary>
    Public Function ParcelaJaFoiSelecionadaParaRecebimento(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, _
                                                            ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoParc As String) As Boolean
        Dim contasReceberObj As New ContasReceber
        Dim contasReceberInfoObj As New ContasReceberInfo
        Try
            contasReceberObj.Query.AddResultColumn(contasReceberInfoObj.ColumnNames.Status_Prc)
            contasReceberObj.Where.Empresa_prc.Value = empresa
            contasReceberObj.Where.Obra_Prc.Operator = WhereParameter.Operand.Equal
            ' With UseParameter off, the value is placed in the query text verbatim. The
            ' surrounding quotes and the apostrophe doubling are what keep it a valid string
            ' literal.
            contasReceberObj.Where.Obra_Prc.UseParameter = False
            contasReceberObj.Where.Obra_Prc.Value = "'" & LiteralTextoSql(obra) & "'" 'Corrige bug do acento na ADODB (campos vazios não retornam corretamente)
            contasReceberObj.Where.NumVend_prc.Value = venda
            contasReceberObj.Where.NumParc_Prc.Value = numParc
            contasReceberObj.Where.NumParcGer_Prc.Value = numParcGer
            contasReceberObj.Where.Tipo_Prc.Operator = WhereParameter.Operand.Equal
            contasReceberObj.Where.Tipo_Prc.UseParameter = False
            contasReceberObj.Where.Tipo_Prc.Value = "'" & LiteralTextoSql(tipoParc) & "'" 'Corrige bug do acento na ADODB (campos vazios não retornam corretamente)
            contasReceberObj.Where.Status_Prc.Value = 1 'Selecionada para separação do recebimento
            ' Load with "AND" combines every Where condition set above. An empty DefaultView (EOF
            ' right away) means no selected installment matched.
            contasReceberObj.Query.Load("AND")
            If contasReceberObj.DefaultView.EOF Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes a status to the one receivable installment identified by the six-part key. The status
    ''' defaults to 1 (selected). Callers can pass another value, such as 0, to undo the selection
    ''' for that single installment without touching the rest of the obra.
    ''' </summary>
    Public Sub AtualizaParcelaSeparadaParaRecebimento(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, _
                                                ByVal numParc As Integer, ByVal numParcGer As Integer, ByVal tipoParc As String, Optional ByVal status As Integer = 1)
        Dim contasReceberObj As New ContasReceber
        Dim sql As New StringBuilder()
        Try
            With sql
                .Append(" UPDATE " & contasReceberObj.QuerySource & " SET ")
                .Append(contasReceberObj.ColumnNamesCOM.Status_Prc & " = " & status)
                .Append(" WHERE ")
                .Append(contasReceberObj.ColumnNamesCOM.Empresa_prc & " = " & empresa & " AND ")
                .Append(contasReceberObj.ColumnNamesCOM.Obra_Prc & " = '" & LiteralTextoSql(obra) & "' AND ") 'Valor entre apostrofos é tratado como parametro pela ExecuteSql()
                .Append(contasReceberObj.ColumnNamesCOM.NumVend_prc & " = " & venda & " AND ")
                .Append(contasReceberObj.ColumnNamesCOM.NumParc_Prc & " = " & numParc & " AND ")
                .Append(contasReceberObj.ColumnNamesCOM.Tipo_Prc & " = '" & LiteralTextoSql(tipoParc) & "' AND ") 'Valor entre apostrofos é tratado como parametro pela ExecuteSql()
                .Append(contasReceberObj.ColumnNamesCOM.NumParcGer_Prc & " = " & numParcGer)
            End With
            contasReceberObj.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the single-installment update once per list item, always with the default status 1,
    ''' and runs one UPDATE per item. An empty list does nothing. If one item throws, the loop stops
    ''' and the items already processed stay updated.
    ''' </summary>
    Public Sub AtualizaParcelaSeparadaParaRecebimento(ByVal empresa As Integer, ByVal parcelas As List(Of DTORecebimentoParcela))
        Dim contasReceberObj As New ContasReceber
        Dim sql As New StringBuilder()
        Try
            For Each parcela As DTORecebimentoParcela In parcelas
                ' The company comes from the argument, and every other key part comes from the
                ' DTO.
                Call AtualizaParcelaSeparadaParaRecebimento(empresa, parcela.Obra, parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clears the selection for a whole obra of a company: every row with status 1 goes back to 0,
    ''' whatever its sale or installment. Rows with any other status are left as they are.
    ''' </summary>
    Public Sub AlteraStatusParcela(ByVal empresa As Integer, ByVal obra As String)
        Dim contasReceberObj As New ContasReceber
        Dim sql As New StringBuilder()
        Try
            With sql
                .Append(" UPDATE " & contasReceberObj.QuerySource & " SET ")
                .Append(contasReceberObj.ColumnNamesCOM.Status_Prc & " = 0 ") 'Não selecinada para separação do recebimento
                .Append(" WHERE ")
                .Append(contasReceberObj.ColumnNamesCOM.Empresa_prc & " = " & empresa & " AND ")
                .Append(contasReceberObj.ColumnNamesCOM.Obra_Prc & " = '" & LiteralTextoSql(obra) & "' AND ") 'Valor entre apostrofos é tratado como parametro pela ExecuteSql()
                ' Restricting to status 1 keeps rows in other states from being rewritten to 0.
                .Append(contasReceberObj.ColumnNamesCOM.Status_Prc & " = 1 ") '1 é Selecionada para separação do recebimento
            End With
            contasReceberObj.ExecuteSql(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the DTO fields into a PropostaParcelaInfo and inserts one proposal installment row.
    ''' The value stored is the valor argument, not a value taken from the DTO. Boolean DTO flags
    ''' are stored as 1 or 0.
    ''' </summary>
    Public Sub GravarParcelaProposta(empresa As Integer, parcela As DTORecebimentoParcela, valor As Double)
        Dim propParc As New PropostaParcela
        Dim propParcInfo As New PropostaParcelaInfo
        Try
            propParcInfo.NumProp_ppar = parcela.NumVenda
            propParcInfo.NumParc_ppar = parcela.NumParc
            propParcInfo.Tipo_pPar = parcela.TipoParc
            propParcInfo.NumParcGer_ppar = parcela.NumParcGer
            propParcInfo.Data_ppar = parcela.DataVencimento
            propParcInfo.Valor_ppar = valor
            propParcInfo.Origem_ppar = parcela.OrigemParc
            propParcInfo.JurosParc_ppar = parcela.PrimeiraTaxaJurosParc
            propParcInfo.CodTv_ppar = parcela.FrequenciaParc
            propParcInfo.CodIdx_ppar = parcela.IdxReaj
            propParcInfo.AmortParc_ppar = parcela.TipoAmortizacao
            propParcInfo.BeginEndParc_ppar = parcela.BeginEnd
            propParcInfo.DataIdxParc_ppar = parcela.DataIdxParc
            propParcInfo.DataJurParc_ppar = parcela.DataPrimeiraJuros
            propParcInfo.TotParc_ppar = parcela.TotalParc
            propParcInfo.DataParc_ppar = parcela.DataParc
            propParcInfo.GrupoIdx_ppar = parcela.GrupoIdxParc
            propParcInfo.GrupoParc_ppar = parcela.GrupoParc
            propParcInfo.CobrarMulta_ppar = If(parcela.CobrarMulta, 1, 0)
            propParcInfo.CobrarJurosAtr_ppar = If(parcela.CobrarJurosAtraso, 1, 0)
            propParcInfo.CobrarImposto_ppar = If(parcela.CobrarImposto, 1, 0)
            propParcInfo.CobrarCPMF_ppar = If(parcela.CobrarCPMF, 0, 0)
            propParcInfo.TotParcGrupo_ppar = parcela.TotalParcGeral
            propParcInfo.DtJurosComJuros_ppar = parcela.DataJurosComJuros
            ' Comparing a Date with Nothing compares it with the default Date. The optional dates
            ' are only copied when the DTO holds a real date; otherwise the fields keep whatever
            ' PropostaParcelaInfo starts with.
            If parcela.DataIniPeriodoAluguel <> Nothing Then
                propParcInfo.DataIniPeriodoAluguel_ppar = parcela.DataIniPeriodoAluguel
            End If

            ' PorcSegJuros is copied only together with DataSegJuros, so a percentage given
            ' without a date is not stored.
            If parcela.DataSegJuros <> Nothing Then
                propParcInfo.DataSegJuros_ppar = parcela.DataSegJuros
                propParcInfo.PorcSegJuros_ppar = parcela.PorcSegJuros
            End If

            propParcInfo.CarenciaAtraso_ppar = parcela.CarenciaAtraso
            propParcInfo.CarenciaAtrasoCorrecao_ppar = parcela.CarenciaAtrasoCorrecao
            propParcInfo.CobrarJurosProRata_ppar = parcela.CobrarJurosProRata
            propParcInfo.CobrarJurosProRataPrimeiroMes_ppar = parcela.CobrarJurosProRataPrimeiroMes
            propParcInfo.CobrarTaxaAdm_ppar = If(parcela.CobrarTaxaAdmin, 1, 0)

            ' Insert runs only after every field is set, so a failure while mapping the fields
            ' leaves nothing written.
            propParc.Insert(propParcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Returns True when the NSU appears on any sale card payment, or on a proposal card payment
    ''' whose proposal has Status_pven 2. The proposal is reached through payment → division →
    ''' received installment → proposal. UNION merges duplicates, and only whether RecordCount is
    ''' positive matters.
    ''' </summary>
    Public Function VerificarNSURepetidoEmVendaEProposta(nsu As String) As Boolean

        Dim recebPgtoCartao As New RecebePgtoCartao
        Dim rs As New RecordsetClass
        Dim sql As New StringBuilder()
        Try
            sql.Append(" SELECT NSU_rpc FROM RecebePgtoCartao ")
            sql.Append("     WHERE NSU_rpc = '" & LiteralTextoSql(nsu) & "'")
            sql.Append(" UNION")
            sql.Append(" SELECT NSU_prpc AS NSU_rpc FROM PropostaRecebePgtoCartao ")
            sql.Append(" INNER JOIN PropostaRecebePgto ")
            sql.Append("     ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
            sql.Append(" INNER JOIN PropostaRecebePgtoDiv ")
            sql.Append("     ON  PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg ")
            sql.Append(" INNER JOIN PropostaParcelaRecebida ")
            sql.Append("     ON  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd ")
            sql.Append(" INNER JOIN PropostaVenda ")
            sql.Append("      ON  PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
            ' Proposals with any Status_pven other than 2 do not count as repeats here.
            sql.Append("     WHERE NSU_prpc = '" & LiteralTextoSql(nsu) & "' AND PropostaVenda.Status_pven = 2 ")
            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            If rs.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every column of the proposal card-payment join for the NSU, limited to proposals
    ''' with Status_pven 2. NumReceb_prpg is added under the alias numRecebimento, the same name
    ''' RetornaRecebimentoCartaoVendaNSU uses for the sale receipt number, so callers can read
    ''' either result the same way.
    ''' </summary>
    Public Function RetornaProspotaERecebimentoCartaoNSU(nsu As String) As Recordset

        Dim recebPgtoCartao As New RecebePgtoCartao
        Dim rs As New Recordset
        Dim sql As New StringBuilder()
        Try

            sql.Append(" SELECT *, NumReceb_prpg As numRecebimento FROM PropostaRecebePgtoCartao ")
            sql.Append(" INNER JOIN PropostaRecebePgto ")
            sql.Append("     ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
            sql.Append(" INNER JOIN PropostaRecebePgtoDiv ")
            sql.Append("     ON  PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg ")
            sql.Append(" INNER JOIN PropostaParcelaRecebida ")
            sql.Append("     ON  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd ")
            sql.Append(" INNER JOIN PropostaVenda ")
            sql.Append("      ON  PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
            sql.Append("     WHERE NSU_prpc = '" & LiteralTextoSql(nsu) & "' AND PropostaVenda.Status_pven = 2 ")
            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sale-side counterpart: it joins each card payment to its RecebePgto on company, receipt
    ''' number, type and contract. Only payments with Tipo_Rpg 'T' are kept, and numRecebimento
    ''' carries NumReceb_rpc.
    ''' </summary>
    Public Function RetornaRecebimentoCartaoVendaNSU(nsu As String) As Recordset

        Dim recebPgtoCartao As New RecebePgtoCartao
        Dim rs As New Recordset
        Dim sql As New StringBuilder()
        Try

            sql.Append(" SELECT *, NumReceb_rpc As numRecebimento FROM RecebePgtoCartao ")
            sql.Append(" INNER JOIN RecebePgto ")
            sql.Append("     ON recebePgto.Empresa_rpg = RecebePgtoCartao.Empresa_rpc ")
            sql.Append("     AND RecebePgtoCartao.NumReceb_rpc = RecebePgto.NumReceb_Rpg ")
            sql.Append("     AND recebePgto.Tipo_Rpg = RecebePgtoCartao.Tipo_rpc ")
            sql.Append("     AND recebePgto.NumCont_Rpg = RecebePgtoCartao.NumCont_rpc ")
            sql.Append("     WHERE NSU_rpc = '" & LiteralTextoSql(nsu) & "' ")
            sql.Append("     AND  Tipo_Rpg = 'T' ")

            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
            Return rs

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the person for codCliente and the person on the first proposal row found for the NSU.
    ''' It returns True only when that row's Empresa_pven equals codEmpresa and both people have the
    ''' same Cpf_pes. Only the first row is checked, even if the NSU matches several.
    ''' </summary>
    Public Function ValidaSeEmpresaEClientePropostaSaoIguais(nsu As String, codEmpresa As Integer, codCliente As Integer) As Boolean
        Dim rs As New Recordset
        Dim pessoaCredencial As New Pessoas
        Dim clienteTransacaoCartao As New Pessoas
        Dim pessoaComp As New GerPessoas
        Try
            pessoaCredencial = pessoaComp.BuscarDadosBasicosPessoa(codCliente)

            rs = RetornaProspotaERecebimentoCartaoNSU(nsu)
            clienteTransacaoCartao = pessoaComp.BuscarDadosBasicosPessoa(rs.Fields("Cliente_prpg").Value)

            ' VB And evaluates both operands, so the CPF comparison runs even when the company
            ' already differs.
            If rs.Fields("Empresa_pven").Value = codEmpresa And clienteTransacaoCartao.Cpf_pes.Equals(pessoaCredencial.Cpf_pes) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same check as the proposal version, but on the sale-side NSU lookup. It uses Cliente_rpg for
    ''' the card client and Empresa_rpc for the company.
    ''' </summary>
    Public Function ValidaSeEmpresaEClienteVendaSaoIguais(nsu As String, codEmpresa As Integer, codCliente As Integer) As Boolean
        Dim rs As New Recordset
        Dim pessoaCredencial As New Pessoas
        Dim clienteTransacaoCartao As New Pessoas
        Dim pessoaComp As New GerPessoas
        Try
            pessoaCredencial = pessoaComp.BuscarDadosBasicosPessoa(codCliente)

            rs = RetornaRecebimentoCartaoVendaNSU(nsu)
            clienteTransacaoCartao = pessoaComp.BuscarDadosBasicosPessoa(rs.Fields("Cliente_rpg").Value)

            If rs.Fields("Empresa_rpc").Value = codEmpresa And clienteTransacaoCartao.Cpf_pes.Equals(pessoaCredencial.Cpf_pes) Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same test as the NSU repeat check, applied to the authorization code. It looks at all sale
    ''' card payments, plus proposal card payments whose proposal has Status_pven 2.
    ''' </summary>
    Public Function VerificarCodigoAutorizacaoRepetidoEmVendaEProposta(codAutorizacao As String) As Boolean

        Dim recebPgtoCartao As New RecebePgtoCartao
        Dim rs As New RecordsetClass
        Dim sql As New StringBuilder()
        Try

            sql.Append(" SELECT  CodAutorizacao_rpc FROM RecebePgtoCartao ")
            sql.Append("     WHERE CodAutorizacao_rpc = '" & LiteralTextoSql(codAutorizacao) & "'")
            sql.Append(" UNION")
            sql.Append(" SELECT  CodAutorizacao_prpc AS CodAutorizacao_rpc FROM PropostaRecebePgtoCartao ")
            sql.Append(" INNER JOIN PropostaRecebePgto ")
            sql.Append("     ON  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoCartao.NumPrpg_prpc ")
            sql.Append(" INNER JOIN PropostaRecebePgtoDiv ")
            sql.Append("     ON  PropostaRecebePgtoDiv.NumPrpg_rpd = PropostaRecebePgto.Num_prpg ")
            sql.Append(" INNER JOIN PropostaParcelaRecebida ")
            sql.Append("     ON  PropostaParcelaRecebida.Num_ppr = PropostaRecebePgtoDiv.NumPpr_rpd ")
            sql.Append(" INNER JOIN PropostaVenda ")
            sql.Append("     ON  PropostaVenda.NumProp_pven = PropostaParcelaRecebida.NumProp_ppr ")
            sql.Append("     WHERE CodAutorizacao_prpc = '" & LiteralTextoSql(codAutorizacao) & "' AND PropostaVenda.Status_pven = 2 ")
            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            If rs.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks only at sale card payments, with no status filter. DISTINCT returns at most one row
    ''' per NSU value, and any row gives True.
    ''' </summary>
    Public Function VerificarNSURepetidoEmVendas(nsu As String) As Boolean

        Dim recebPgtoCartao As New RecebePgtoCartao
        Dim rs As New RecordsetClass
        Dim sql As New StringBuilder()
        Try
            sql.Append(" SELECT DISTINCT NSU_rpc FROM RecebePgtoCartao ")
            sql.Append("     WHERE NSU_rpc = '" & LiteralTextoSql(nsu) & "'")
            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            If rs.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks only at proposal card payments, without the joins or the Status_pven 2 filter used by
    ''' the combined check. A proposal in any state therefore counts as a repeat.
    ''' </summary>
    Public Function VerificarNSURepetidoEmPropostas(nsu As String) As Boolean

        Dim recebPgtoCartao As New PropostaRecebePgtoCartao
        Dim rs As New RecordsetClass
        Dim sql As New StringBuilder()
        Try
            sql.Append(" SELECT DISTINCT NSU_prpc FROM PropostaRecebePgtoCartao ")
            sql.Append("     WHERE NSU_prpc = '" & LiteralTextoSql(nsu) & "'")
            rs = recebPgtoCartao.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)

            If rs.RecordCount > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Compares NumTerminal_rpc on the first row returned for the NSU with the given terminal code.
    ''' </summary>
    Public Function VerificaNSUTemVinculoComTerminal(nsu As String, codTerminal As Integer) As Boolean

        Dim rs As New Recordset
        rs = RetornaTerminalViculadoNSU(nsu)
        If rs.Fields("NumTerminal_rpc").Value = codTerminal Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same first-row comparison as the terminal check, but on Modalidade_rpc.
    ''' </summary>
    Public Function VerificaNSUTemVinculoComModalidade(nsu As String, codModalidade As Integer) As Boolean

        Dim rs As New Recordset
        rs = RetornaTerminalViculadoNSU(nsu)
        If rs.Fields("Modalidade_rpc").Value = codModalidade Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns TotalParcelas_rpc from the first row found for the NSU, or -1 when no row exists.
    ''' Callers can tell "no transaction" apart from any real installment count.
    ''' </summary>
    Public Function RetornaQtdParcelasVinculadoNSUSaoIguais(nsu As String) As Integer

        Dim rs As New Recordset
        rs = RetornaTerminalViculadoNSU(nsu)
        If Not rs.EOF Then
            Return rs.Fields("TotalParcelas_rpc").Value
        End If
        Return -1

    End Function

    ''' <summary>
    ''' Returns the recordset from RetornaTerminalViculadoNSU as is, so the caller reads the status
    ''' columns it needs.
    ''' </summary>
    Public Function RetornaStatusRecebimentosVinculadoNSU(nsu As String) As Recordset
        Dim rs As New Recordset
        rs = RetornaTerminalViculadoNSU(nsu)
        Return rs
    End Function

    ''' <summary>
    ''' Doubles every apostrophe so the text can sit inside a single-quoted SQL literal; for
    ''' example, d'agua becomes d''agua. Nothing is returned unchanged, and when concatenated with
    ''' &amp; it turns into empty text, which gives the literal ''.
    ''' </summary>
    Private Shared Function LiteralTextoSql(ByVal valor As String) As String
        If valor Is Nothing Then
            Return valor
        End If
        Return valor.Replace("'", "''")
    End Function

End Class
End Namespace
