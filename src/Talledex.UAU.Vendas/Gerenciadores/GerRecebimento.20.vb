' Moves amounts from the value columns into the matching "Conf" columns of installment rows tied
' to one receipt. Each statement subtracts every share column from the payment-division table (the
' `Percent…_Rpd` columns) from its value column, and adds the same share to the paired `Conf`
' column. Only rows whose division or payment record matches the given company, receipt number,
' control number and type `'E'` are touched. The first method works on `Recebidas` and gets its
' SQL from the private builder. The two proposal methods write their own SQL against
' `PropostaParcelaRecebida`. The scalar overload can return its statement text instead of running
' it.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports System.Text

Namespace Gerenciadores

Partial Public Class GerRecebimento

#Region "Métodos Auxiliares"

    ''' <summary>
    ''' Método que atualiza o campo valor (recebidas) e valores conferidos (recebidas) do vencimento
    ''' </summary>
    Public Sub AtualizaValorRecebidas(DTOAssistenteRecebimento As DTOAssistenteRecebimento, formaPgto As String, numRecebimento As Double, _
                                       dtoFormaPagamento As DTOFormaPagamento)
        ' The catch only rethrows with `Throw`, which keeps the original stack trace. Nothing here
        ' undoes the UPDATEs already run in earlier loop passes when a later one fails.
        Try
            Dim strSql As String
            ' One repository instance runs every statement built in the loop.
            Dim rsRepRecebidas As New Repositorio.Recebidas

            ' One UPDATE runs per electronic credit item. An empty `CredEletro` collection runs no
            ' SQL, and a `Nothing` collection makes `For Each` throw.
            For Each CredEletrodto As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                Dim RecebimentoDTO As New DTORecebimentosDoDeposito
                ' The type is trimmed here, and the builder trims it again before comparing it to
                ' `"E"` to decide whether `status_Rec` is set.
                RecebimentoDTO.TipoRecebimento = Trim(formaPgto)
                RecebimentoDTO.Empresa = DTOAssistenteRecebimento.Empresa
                RecebimentoDTO.NumeroRecebimento = numRecebimento
                ' The credit item's control number goes into `ContadorRecebimento`, which the
                ' builder uses to filter `NumCont_Rpd`. So each pass affects only the division
                ' rows of that one credit.
                RecebimentoDTO.ContadorRecebimento = CredEletrodto.NumControle
                ' The SQL is built fresh for each credit, because only the counter changes between
                ' passes and the builder returns a complete statement every time.
                strSql = RetornaSQLAtualizaValorRecebida(RecebimentoDTO)
                rsRepRecebidas.ExecuteSql(strSql)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an `UPDATE … FROM … INNER JOIN` statement for `Recebidas`. Each of the fourteen value
    ''' columns drops by its division share, and each paired `Conf` column rises by the same share,
    ''' so every value/Conf pair keeps its sum. Example: `Valor_Rec` 100, `ValorConf_Rec` 0 and
    ''' `PercentPrinc_Rpd` 40 become 60 and 40. Running the statement twice for the same receipt
    ''' would move the share twice, so callers must run it once per credit.
    ''' </summary>
    Private Function RetornaSQLAtualizaValorRecebida(recebimento As Talledex.UAU.Vendas.DTOs.Recebimento.DTORecebimentosDoDeposito) As String
        Dim sSQL As New StringBuilder
        With sSQL
            .Append(" UPDATE Recebidas SET ")
            .Append("  Valor_Rec                  = Valor_Rec                  - PercentPrinc_Rpd ")
            .Append(", VlCorrecao_Rec             = VlCorrecao_Rec             - PercentCorr_Rpd ")
            .Append(", VlMulta_Rec                = VlMulta_Rec                - PercentMultaAtr_Rpd ")
            .Append(", VlJurosParc_Rec            = VlJurosParc_Rec            - PercentJurComp_Rpd ")
            .Append(", VlJuros_Rec                = VlJuros_Rec                - PercentJurAtr_Rpd ")
            .Append(", VlDesconto_Rec             = VlDesconto_Rec             - PercentDesc_Rpd ")
            .Append(", VlAcres_Rec                = VlAcres_Rec                - PercentAcres_Rpd ")
            .Append(", VlCorrecaoAtr_Rec          = VlCorrecaoAtr_Rec          - PercentCorrAtr_Rpd ")
            .Append(", VlTaxaBol_Rec              = VlTaxaBol_Rec              - PercentTaxaBol_Rpd ")
            .Append(", VlJurosParcEmb_Rec         = VlJurosParcEmb_Rec         - PercentJurCompEmb_Rpd ")
            .Append(", VlCorrecaoEmb_Rec          = VlCorrecaoEmb_Rec          - PercentCorrEmb_Rpd ")
            .Append(", ValDescontoCusta_Rec       = ValDescontoCusta_Rec       - PercentDescontoCusta_Rpd ")
            .Append(", ValDescontoImposto_Rec     = ValDescontoImposto_Rec     - PercentDescontoImposto_Rpd ")
            .Append(", ValDescontoCondicional_rec = ValDescontoCondicional_rec - PercentDescontoCondicional_rpd ")

            .Append(", ValorConf_Rec                  = ValorConf_Rec                  + PercentPrinc_Rpd ")
            .Append(", VlCorrecaoConf_Rec             = VlCorrecaoConf_Rec             + PercentCorr_Rpd ")
            .Append(", VlMultaConf_Rec                = VlMultaConf_Rec                + PercentMultaAtr_Rpd ")
            .Append(", VlJurosParcConf_Rec            = VlJurosParcConf_Rec            + PercentJurComp_Rpd ")
            .Append(", VlJurosConf_Rec                = VlJurosConf_Rec                + PercentJurAtr_Rpd ")
            .Append(", VlDescontoConf_Rec             = VlDescontoConf_Rec             + PercentDesc_Rpd ")
            .Append(", VlAcresConf_Rec                = VlAcresConf_Rec                + PercentAcres_Rpd ")
            .Append(", VlCorrecaoAtrConf_Rec          = VlCorrecaoAtrConf_Rec          + PercentCorrAtr_Rpd ")
            .Append(", VlTaxaBolConf_Rec              = VlTaxaBolConf_Rec              + PercentTaxaBol_Rpd ")
            .Append(", VlJurosParcEmbConf_Rec         = VlJurosParcEmbConf_Rec         + PercentJurCompEmb_Rpd ")
            .Append(", VlCorrecaoEmbConf_Rec          = VlCorrecaoEmbConf_Rec          + PercentCorrEmb_Rpd ")
            .Append(", ValDescontoCustaConf_Rec       = ValDescontoCustaConf_Rec       + PercentDescontoCusta_Rpd ")
            .Append(", ValDescontoImpostoConf_Rec     = ValDescontoImpostoConf_Rec     + PercentDescontoImposto_Rpd ")
            .Append(", ValDescontoCondicionalConf_rec = ValDescontoCondicionalConf_rec + PercentDescontoCondicional_rpd ")
            ' Only a trimmed type of exactly `"E"` adds `status_Rec = 1`; any other type leaves
            ' status unchanged. The WHERE clause below filters `TipoRpg_Rpd = 'E'` whatever type
            ' was passed.
            If Trim(recebimento.TipoRecebimento) = "E" Then
                .Append(", status_Rec = 1 ")
            End If
            ' The join on seven key columns pairs each installment row with its division rows.
            ' Changing this list changes which installments receive the shares.
            .Append(" FROM RECEBIDAS ")
            .Append(" INNER JOIN RecebePgtoDiv ")
            .Append("       ON  RecebePgtoDiv.Empresa_Rpd    = Recebidas.Empresa_rec ")
            .Append("       AND RecebePgtoDiv.NumVend_Rpd    = Recebidas.NumVend_Rec ")
            .Append("       AND RecebePgtoDiv.Obra_Rpd       = Recebidas.Obra_Rec ")
            .Append("       AND RecebePgtoDiv.NumParc_Rpd    = Recebidas.NumParc_Rec ")
            .Append("       AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec ")
            .Append("       AND RecebePgtoDiv.Tipo_Rpd       = Recebidas.Tipo_Rec ")
            .Append("       AND RecebePgtoDiv.ParcType_Rpd   = Recebidas.ParcType_Rec ")

            ' The three filter values are written straight into the SQL text by `String.Format`. A
            ' whole-number `Double` such as 123.0 prints as `123`, so it compares as an integer
            ' literal.
            .Append(String.Format(" WHERE  RecebePgtoDiv.Empresa_Rpd  = {0} ", recebimento.Empresa))
            .Append(String.Format("    AND RecebePgtoDiv.NumReceb_Rpd = {0} ", recebimento.NumeroRecebimento))
            .Append(String.Format("    AND RecebePgtoDiv.NumCont_Rpd  = {0} ", recebimento.ContadorRecebimento))
            ' The trailing semicolon ends the statement, so the text could be joined with other
            ' statements into one batch.
            .Append("    AND RecebePgtoDiv.TipoRpg_Rpd  ='E'; ")
        End With
        ' The builder only returns the text; the caller runs it.
        Return sSQL.ToString
    End Function

    ''' <summary>
    ''' Proposal counterpart of `AtualizaValorRecebidas`, with the same column pairs applied to
    ''' `PropostaParcelaRecebida`. It reaches the payment record through `PropostaRecebePgtoDiv`,
    ''' and the company through `PropostaParcela` and `PropostaVenda`. It runs one UPDATE per
    ''' electronic credit, each filtered by that credit's control number.
    ''' </summary>
    Public Sub AtualizaValorPropostaParcelasRecebidas(DTOAssistenteRecebimento As DTOAssistenteRecebimento, formaPgto As String, numRecebimento As Double, _
                                       dtoFormaPagamento As DTOFormaPagamento)
        Try

            Dim strSql As StringBuilder
            Dim rsRepRecebidas As New Repositorio.PropostaParcelaRecebida

            For Each CredEletrodto As DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                ' A new builder per credit keeps one statement from being appended to the previous
                ' one.
                strSql = New StringBuilder
                With strSql
                    .Append(" UPDATE PropostaParcelaRecebida SET ")
                    .Append("  Valor_ppr                  = Valor_ppr                  - PercentPrinc_Rpd ")
                    .Append(", VlCorrecao_ppr             = VlCorrecao_ppr             - PercentCorr_Rpd ")
                    .Append(", VlMulta_ppr                = VlMulta_ppr                - PercentMultaAtr_Rpd ")
                    .Append(", VlJurosParc_ppr            = VlJurosParc_ppr            - PercentJurComp_Rpd ")
                    .Append(", VlJuros_ppr                = VlJuros_ppr                - PercentJurAtr_Rpd ")
                    .Append(", VlDesconto_ppr             = VlDesconto_ppr             - PercentDesc_Rpd ")
                    .Append(", VlAcres_ppr                = VlAcres_ppr                - PercentAcres_Rpd ")
                    .Append(", VlCorrecaoAtr_ppr          = VlCorrecaoAtr_ppr          - PercentCorrAtr_Rpd ")
                    .Append(", VlTaxaBol_ppr              = VlTaxaBol_ppr              - PercentTaxaBol_Rpd ")
                    .Append(", VlJurosParcEmb_ppr         = VlJurosParcEmb_ppr         - PercentJurCompEmb_Rpd ")
                    .Append(", VlCorrecaoEmb_ppr          = VlCorrecaoEmb_ppr          - PercentCorrEmb_Rpd ")
                    .Append(", ValDescontoCusta_ppr       = ValDescontoCusta_ppr       - PercentDescontoCusta_Rpd ")
                    .Append(", ValDescontoImposto_ppr     = ValDescontoImposto_ppr     - PercentDescontoImposto_Rpd ")
                    .Append(", ValDescontoCondicional_ppr = ValDescontoCondicional_ppr - PercentDescontoCondicional_Rpd ")

                    .Append(", ValorConf_ppr                  = ValorConf_ppr                  + PercentPrinc_Rpd ")
                    .Append(", VlCorrecaoConf_ppr             = VlCorrecaoConf_ppr             + PercentCorr_Rpd ")
                    .Append(", VlMultaConf_ppr                = VlMultaConf_ppr                + PercentMultaAtr_Rpd ")
                    .Append(", VlJurosParcConf_ppr            = VlJurosParcConf_ppr            + PercentJurComp_Rpd ")
                    .Append(", VlJurosConf_ppr                = VlJurosConf_ppr                + PercentJurAtr_Rpd ")
                    .Append(", VlDescontoConf_ppr             = VlDescontoConf_ppr             + PercentDesc_Rpd ")
                    .Append(", VlAcresConf_ppr                = VlAcresConf_ppr                + PercentAcres_Rpd ")
                    .Append(", VlCorrecaoAtrConf_ppr          = VlCorrecaoAtrConf_ppr          + PercentCorrAtr_Rpd ")
                    .Append(", VlTaxaBolConf_ppr              = VlTaxaBolConf_ppr              + PercentTaxaBol_Rpd ")
                    .Append(", VlJurosParcEmbConf_ppr         = VlJurosParcEmbConf_ppr         + PercentJurCompEmb_Rpd ")
                    .Append(", VlCorrecaoEmbConf_ppr          = VlCorrecaoEmbConf_ppr          + PercentCorrEmb_Rpd ")
                    .Append(", ValDescontoCustaConf_ppr       = ValDescontoCustaConf_ppr       + PercentDescontoCusta_Rpd ")
                    .Append(", ValDescontoImpostoConf_ppr     = ValDescontoImpostoConf_ppr     + PercentDescontoImposto_Rpd ")
                    .Append(", ValDescontoCondicionalConf_ppr = ValDescontoCondicionalConf_ppr + PercentDescontoCondicional_rpd ")
                    ' As in the `Recebidas` builder, the trimmed type must equal `"E"` for
                    ' `status_ppr` to be set. The type filter in the WHERE clause is fixed at
                    ' `'E'` regardless.
                    If Trim(formaPgto) = "E" Then
                        .Append(", status_ppr = 1 ")
                    End If
                    .Append(" FROM PropostaParcelaRecebida ")
                    .Append(" INNER JOIN PropostaRecebePgtoDiv ")
                    .Append("       On PropostaRecebePgtoDiv.NumPpr_rpd = PropostaParcelaRecebida.Num_ppr    ")
                    .Append(" INNER Join PropostaRecebePgto ")
                    .Append("       On  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoDiv.NumPrpg_rpd")
                    .Append(" INNER JOIN PropostaParcela ")
                    ' These `_ppr` column names are unqualified, so they must not also exist in
                    ' any other joined table, or the statement becomes ambiguous.
                    .Append("       On  PropostaParcela.NumProp_ppar = numProp_ppr ")
                    .Append("       And PropostaParcela.NumParc_ppar = NumParc_ppr ")
                    .Append("       And PropostaParcela.Tipo_pPar = Tipo_ppr ")
                    .Append("       And PropostaParcela.NumParcGer_ppar = NumParcGer_ppr ")
                    .Append(" INNER Join PropostaVenda ")
                    .Append("       On  PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar ")
                    ' The company is checked on `PropostaVenda`, reached through the proposal
                    ' installment. The scalar overload below checks it on `PropostaRecebePgto`
                    ' instead, so the two filter through different tables.
                    .Append(" WHERE (Empresa_pven =  " & DTOAssistenteRecebimento.Empresa & ") ")
                    .Append(" And (PropostaRecebePgto.NumReceb_prpg = " & numRecebimento & ") ")
                    .Append(" And (PropostaRecebePgto.NumCont_prpg  = " & CredEletrodto.NumControle & ") ")
                    .Append(" And (PropostaRecebePgto.Tipo_prpg = 'E') ")
                End With
                ' Each statement runs on its own inside the loop.
                rsRepRecebidas.ExecuteSql(strSql.ToString)
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Single-credit overload that takes the company, receipt number and control number as plain
    ''' values. With `executarSql` True it runs the UPDATE and returns an empty string. With False
    ''' it runs nothing and returns the SQL text, ending in `;`, so a caller can gather several
    ''' statements and run them together.
    ''' </summary>
    Public Function AtualizaValorPropostaParcelasRecebidas(empresa As Integer, formaPgto As String, numRecebimento As Double, NumControle As Integer, executarSql As Boolean) As String
        Try

            Dim strSql As StringBuilder
            Dim rsRepRecebidas As New Repositorio.PropostaParcelaRecebida


            ' Unlike the loop overload, only `PropostaRecebePgtoDiv` and `PropostaRecebePgto` are
            ' joined, because the company filter sits on the payment record itself.
            strSql = New StringBuilder
            With strSql
                .Append(" UPDATE PropostaParcelaRecebida SET ")
                .Append("  Valor_ppr                  = Valor_ppr                  - PercentPrinc_Rpd ")
                .Append(", VlCorrecao_ppr             = VlCorrecao_ppr             - PercentCorr_Rpd ")
                .Append(", VlMulta_ppr                = VlMulta_ppr                - PercentMultaAtr_Rpd ")
                .Append(", VlJurosParc_ppr            = VlJurosParc_ppr            - PercentJurComp_Rpd ")
                .Append(", VlJuros_ppr                = VlJuros_ppr                - PercentJurAtr_Rpd ")
                .Append(", VlDesconto_ppr             = VlDesconto_ppr             - PercentDesc_Rpd ")
                .Append(", VlAcres_ppr                = VlAcres_ppr                - PercentAcres_Rpd ")
                .Append(", VlCorrecaoAtr_ppr          = VlCorrecaoAtr_ppr          - PercentCorrAtr_Rpd ")
                .Append(", VlTaxaBol_ppr              = VlTaxaBol_ppr              - PercentTaxaBol_Rpd ")
                .Append(", VlJurosParcEmb_ppr         = VlJurosParcEmb_ppr         - PercentJurCompEmb_Rpd ")
                .Append(", VlCorrecaoEmb_ppr          = VlCorrecaoEmb_ppr          - PercentCorrEmb_Rpd ")
                .Append(", ValDescontoCusta_ppr       = ValDescontoCusta_ppr       - PercentDescontoCusta_Rpd ")
                .Append(", ValDescontoImposto_ppr     = ValDescontoImposto_ppr     - PercentDescontoImposto_Rpd ")
                .Append(", ValDescontoCondicional_ppr = ValDescontoCondicional_ppr - PercentDescontoCondicional_Rpd ")

                .Append(", ValorConf_ppr                  = ValorConf_ppr                  + PercentPrinc_Rpd ")
                .Append(", VlCorrecaoConf_ppr             = VlCorrecaoConf_ppr             + PercentCorr_Rpd ")
                .Append(", VlMultaConf_ppr                = VlMultaConf_ppr                + PercentMultaAtr_Rpd ")
                .Append(", VlJurosParcConf_ppr            = VlJurosParcConf_ppr            + PercentJurComp_Rpd ")
                .Append(", VlJurosConf_ppr                = VlJurosConf_ppr                + PercentJurAtr_Rpd ")
                .Append(", VlDescontoConf_ppr             = VlDescontoConf_ppr             + PercentDesc_Rpd ")
                .Append(", VlAcresConf_ppr                = VlAcresConf_ppr                + PercentAcres_Rpd ")
                .Append(", VlCorrecaoAtrConf_ppr          = VlCorrecaoAtrConf_ppr          + PercentCorrAtr_Rpd ")
                .Append(", VlTaxaBolConf_ppr              = VlTaxaBolConf_ppr              + PercentTaxaBol_Rpd ")
                .Append(", VlJurosParcEmbConf_ppr         = VlJurosParcEmbConf_ppr         + PercentJurCompEmb_Rpd ")
                .Append(", VlCorrecaoEmbConf_ppr          = VlCorrecaoEmbConf_ppr          + PercentCorrEmb_Rpd ")
                .Append(", ValDescontoCustaConf_ppr       = ValDescontoCustaConf_ppr       + PercentDescontoCusta_Rpd ")
                .Append(", ValDescontoImpostoConf_ppr     = ValDescontoImpostoConf_ppr     + PercentDescontoImposto_Rpd ")
                .Append(", ValDescontoCondicionalConf_ppr = ValDescontoCondicionalConf_ppr + PercentDescontoCondicional_rpd ")
                ' The status column is set only when the trimmed type is `"E"`. Other types still
                ' move the amounts into the `Conf` columns.
                If Trim(formaPgto) = "E" Then
                    .Append(", Status_ppr = 1 ")
                End If
                .Append(" FROM PropostaParcelaRecebida ")
                .Append(" INNER JOIN PropostaRecebePgtoDiv ")
                .Append("       On PropostaRecebePgtoDiv.NumPpr_rpd = PropostaParcelaRecebida.Num_ppr    ")
                .Append(" INNER Join PropostaRecebePgto ")
                .Append("       On  PropostaRecebePgto.Num_prpg = PropostaRecebePgtoDiv.NumPrpg_rpd")
                ' The company is matched on `Empresa_prpg` of the payment record, not through the
                ' proposal sale as in the loop overload.
                .Append(" WHERE ( PropostaRecebePgto.Empresa_prpg = " & empresa & ") ")
                .Append(" AND (PropostaRecebePgto.NumReceb_prpg = " & numRecebimento & ") ")
                .Append(" And (PropostaRecebePgto.NumCont_prpg  = " & NumControle & ") ")
                ' The type filter uses `formaPgto` as passed, untrimmed. `Replace` doubles any
                ' apostrophe so the value stays inside one SQL string literal; for example, `E'x`
                ' becomes `'E''x'`.
                .Append(" And (PropostaRecebePgto.Tipo_prpg = '" & Replace(formaPgto, "'", "''") & "') ;")
            End With

            ' `executarSql` decides whether the statement runs here or is returned to the caller.
            If executarSql Then
                rsRepRecebidas.ExecuteSql(strSql.ToString)
                ' Assigning to the function name sets the return value, so an executed statement
                ' yields `String.Empty` to the caller.
                AtualizaValorPropostaParcelasRecebidas = String.Empty
            Else
                ' When not executing, the full statement text is returned unchanged for the caller
                ' to run.
                AtualizaValorPropostaParcelasRecebidas = strSql.ToString
            End If

        Catch ex As Exception
            ' The catch only rethrows, so any repository failure reaches the caller with its
            ' original stack trace.
            Throw
        End Try
    End Function

#End Region


End Class

End Namespace
