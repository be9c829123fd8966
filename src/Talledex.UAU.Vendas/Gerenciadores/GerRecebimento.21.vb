' Moves installment amounts between the pending value columns and the matching Conf columns of
' Recebidas and PropostaParcelaRecebida by building literal SQL UPDATE text and running it through
' repository objects. Two kinds of transfer are handled. One moves the amounts of a single
' RecebePgtoDiv out of its matching Recebidas row. The other runs over a whole company and obra in
' two steps: first the pending amounts are added into the Conf columns, then a second statement
' zeroes those pending columns. The add must run before the zeroing, since zeroing first would
' leave nothing to add. A private validator checks the payment forms of a DTOFormaPagamento.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Inject
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Interface
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Contratos
Imports Talledex.UAU.Vendas.DTOs.PropostaVenda
Imports Talledex.UAU.Vendas.DTOs.PropostaVenda.ControleTitulo
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Vendas.DTOs.Recebimento.Filtros
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAUServico.DTOs
Imports Newtonsoft.Json
Imports System.Globalization
Imports System.Text
Imports System.Web.Script.Serialization
Imports UAUADODB
Imports UAU.VendasProxy
Imports UAU.Cobranca.Services.DTOs
Imports UAU.Cobranca.DTOs
Imports UAU.Cobranca.Services.ModuloCobranca
Imports UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Vendas.Servicos
Imports UAU.ArquivosLayout

Namespace Gerenciadores
    Partial Public Class GerRecebimento

#Region "CHECKLIST MODELO 1 "
        ''' <summary>
        ''' Moves the fourteen Percent*_Rpd amounts of one RecebePgtoDiv from the pending columns of
        ''' a single Recebidas row into its Conf columns. The row is found by company, obra, sale,
        ''' installment, general installment, type and ParcType. Each pair of columns keeps its
        ''' total: with Valor_Rec 100, ValorConf_Rec 0 and PercentPrinc_Rpd 40, the row ends with
        ''' Valor_Rec 60 and ValorConf_Rec 40. Everything is one UPDATE, so all fourteen pairs
        ''' change together or the statement fails as a whole.
        ''' </summary>
        Public Sub AtualizaValorRecebidas(oRecebPgtoDiv As RecebePgtoDiv)
            Try

                Dim oSql As StringBuilder,
                        oRec As Recebidas = New Recebidas(),
                        oNumberFormatInfo As NumberFormatInfo = New NumberFormatInfo()

                oSql = New StringBuilder()
                ' The decimal separator is fixed to "." so amounts are written the way SQL reads
                ' numbers, whatever the thread culture. For example, 12.5 becomes "12.5". Under a
                ' comma culture it would become "12,5", which would not parse as one number inside
                ' the SET expression.
                oNumberFormatInfo.NumberDecimalSeparator = "."

                oSql.Append(" UPDATE Recebidas Set ")
                ' Each amount is wrapped in parentheses so a negative value still forms valid SQL.
                ' For example, -3.2 gives "- (-3.2)" instead of "--3.2", where "--" would start an
                ' SQL comment and silently drop the rest of the line.
                oSql.Append("  Valor_Rec                  = Valor_Rec                  - (" & oRecebPgtoDiv.PercentPrinc_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecao_Rec             = VlCorrecao_Rec             - (" & oRecebPgtoDiv.PercentCorr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlMulta_Rec                = VlMulta_Rec                - (" & oRecebPgtoDiv.PercentMultaAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJurosParc_Rec            = VlJurosParc_Rec            - (" & oRecebPgtoDiv.PercentJurComp_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJuros_Rec                = VlJuros_Rec                - (" & oRecebPgtoDiv.PercentJurAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlDesconto_Rec             = VlDesconto_Rec             - (" & oRecebPgtoDiv.PercentDesc_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlAcres_Rec                = VlAcres_Rec                - (" & oRecebPgtoDiv.PercentAcres_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecaoAtr_Rec          = VlCorrecaoAtr_Rec          - (" & oRecebPgtoDiv.PercentCorrAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlTaxaBol_Rec              = VlTaxaBol_Rec              - (" & oRecebPgtoDiv.PercentTaxaBol_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJurosParcEmb_Rec         = VlJurosParcEmb_Rec         - (" & oRecebPgtoDiv.PercentJurCompEmb_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecaoEmb_Rec          = VlCorrecaoEmb_Rec          - (" & oRecebPgtoDiv.PercentCorrEmb_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoCusta_Rec       = ValDescontoCusta_Rec       - (" & oRecebPgtoDiv.PercentDescontoCusta_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoImposto_Rec     = ValDescontoImposto_Rec     - (" & oRecebPgtoDiv.PercentDescontoImposto_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoCondicional_rec = ValDescontoCondicional_rec - (" & oRecebPgtoDiv.PercentDescontoCondicional_rpd.ToString(oNumberFormatInfo) & ")")

                ' The Conf half adds the very same property used in the matching subtraction
                ' above. If a new component is added, it has to appear in both halves with the
                ' same property, or the amount would be removed without being moved.
                oSql.Append(", ValorConf_Rec                  = ValorConf_Rec                  + (" & _
                            oRecebPgtoDiv.PercentPrinc_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecaoConf_Rec             = VlCorrecaoConf_Rec             + (" & _
                            oRecebPgtoDiv.PercentCorr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlMultaConf_Rec                = VlMultaConf_Rec                + (" & _
                            oRecebPgtoDiv.PercentMultaAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJurosParcConf_Rec            = VlJurosParcConf_Rec            + (" & _
                            oRecebPgtoDiv.PercentJurComp_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJurosConf_Rec                = VlJurosConf_Rec                + (" & _
                            oRecebPgtoDiv.PercentJurAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlDescontoConf_Rec             = VlDescontoConf_Rec             + (" & _
                            oRecebPgtoDiv.PercentDesc_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlAcresConf_Rec                = VlAcresConf_Rec                + (" & _
                            oRecebPgtoDiv.PercentAcres_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecaoAtrConf_Rec          = VlCorrecaoAtrConf_Rec          + (" & _
                            oRecebPgtoDiv.PercentCorrAtr_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlTaxaBolConf_Rec              = VlTaxaBolConf_Rec              + (" & _
                            oRecebPgtoDiv.PercentTaxaBol_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlJurosParcEmbConf_Rec         = VlJurosParcEmbConf_Rec         + (" & _
                            oRecebPgtoDiv.PercentJurCompEmb_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", VlCorrecaoEmbConf_Rec          = VlCorrecaoEmbConf_Rec          + (" & _
                            oRecebPgtoDiv.PercentCorrEmb_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoCustaConf_Rec       = ValDescontoCustaConf_Rec       + (" & _
                            oRecebPgtoDiv.PercentDescontoCusta_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoImpostoConf_Rec     = ValDescontoImpostoConf_Rec     + (" & _
                            oRecebPgtoDiv.PercentDescontoImposto_Rpd.ToString(oNumberFormatInfo) & ")")
                oSql.Append(", ValDescontoCondicionalConf_rec = ValDescontoCondicionalConf_rec + (" & _
                            oRecebPgtoDiv.PercentDescontoCondicional_rpd.ToString(oNumberFormatInfo) & ")")
                ' Numeric keys are concatenated as they are. The string keys (obra, type,
                ' ParcType) have their single quotes doubled so that a quote inside the value
                ' cannot end the SQL literal early.
                oSql.Append(" WHERE (Recebidas.Empresa_rec = " & oRecebPgtoDiv.Empresa_Rpd & ") ")
                oSql.Append(" And (Recebidas.Obra_Rec = '" & Replace(oRecebPgtoDiv.Obra_Rpd, "'", "''") & "') ")
                oSql.Append(" AND (Recebidas.NumVend_Rec = " & oRecebPgtoDiv.NumVend_Rpd & ") ")
                oSql.Append(" AND (Recebidas.NumParc_Rec = " & oRecebPgtoDiv.NumParc_Rpd & ") ")
                oSql.Append(" AND (Recebidas.NumParcGer_Rec = " & oRecebPgtoDiv.NumParcGer_Rpd & ") ")
                oSql.Append(" AND (Recebidas.Tipo_Rec =  '" & Replace(oRecebPgtoDiv.Tipo_Rpd, "'", "''") & "') ")
                oSql.Append(" AND (Recebidas.ParcType_Rec = '" & Replace(oRecebPgtoDiv.ParcType_Rpd, "'", "''") & "') ")

                ' The statement goes out as plain command text with no parameter collection.
                ' Everything the UPDATE needs, filters included, is already inside the string.
                oRec.ExecuteSql(oSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                ' Errors are rethrown unchanged with their original stack, so the caller decides
                ' how a failed UPDATE is handled.
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Company-wide overload: for every Recebidas row of the company and obra with Status_Rec =
        ''' 1, each pending column is added into its Conf column. The pending columns are left as
        ''' they are. For example, Valor_Rec 250 and ValorConf_Rec 50 become ValorConf_Rec 300, with
        ''' Valor_Rec still 250 until AtualizaValorZeradosRecebidas clears it. Calling this twice
        ''' without the zeroing step in between adds the same amounts twice.
        ''' </summary>
        Public Sub AtualizaValorRecebidas(empresa As Integer, obra As String)
            Try
                Dim oSql As New StringBuilder()
                Dim oRec As New Repositorio.Recebidas()

                oSql.Append(" UPDATE Recebidas SET ")
                oSql.Append("   ValorConf_Rec                   = ValorConf_Rec                 + Valor_Rec ")
                oSql.Append(",VlCorrecaoConf_Rec                = VlCorrecaoConf_Rec            + VlCorrecao_Rec ")
                oSql.Append(", VlCorrecaoAtrConf_Rec            = VlCorrecaoAtrConf_Rec         + VlCorrecaoAtr_Rec ")
                oSql.Append(",VlTaxaBolConf_Rec                 = VlTaxaBolConf_Rec             + VlTaxaBol_Rec ")
                oSql.Append(", ValDescontoCustaConf_Rec         = ValDescontoCustaConf_Rec      + ValDescontoCusta_Rec ")
                oSql.Append(", ValDescontoImpostoConf_Rec       = ValDescontoImpostoConf_Rec    + ValDescontoImposto_Rec ")
                oSql.Append(", VlMultaConf_Rec                  = VlMultaConf_Rec               + VlMulta_Rec")
                oSql.Append(", VlJurosParcConf_Rec              = VlJurosParcConf_Rec           + VlJurosParc_Rec ")
                oSql.Append(", VlJurosConf_Rec                  = VlJurosConf_Rec               + VlJuros_Rec ")
                oSql.Append(", VlDescontoConf_Rec               = VlDescontoConf_Rec            + VlDesconto_Rec ")
                oSql.Append(", VlAcresConf_Rec                  = VlAcresConf_Rec               + VlAcres_Rec ")
                oSql.Append(", VlJurosParcEmbConf_Rec           = VlJurosParcEmbConf_Rec        + VlJurosParcEmb_Rec ")
                oSql.Append(", VlCorrecaoEmbConf_Rec            = VlCorrecaoEmbConf_Rec          + VlCorrecaoEmb_Rec ")
                oSql.Append(", ValDescontoCondicionalConf_rec   = ValDescontoCondicionalConf_rec + ValDescontoCondicional_rec ")
                oSql.Append(" WHERE(Recebidas.Empresa_rec = " & empresa & ")")
                oSql.Append(" And (Recebidas.Obra_Rec = '" & Replace(obra, "'", "''") & "')")
                ' Only rows with Status_Rec = 1 that have at least one nonzero pending column are
                ' touched. Rows that are all zero would gain nothing, and
                ' AtualizaValorZeradosRecebidas uses this same filter, so both statements act on
                ' the same rows as long as nothing changes between the calls.
                oSql.Append(" And (Recebidas.Status_Rec  = 1)")
                oSql.Append(" And ((Recebidas.Valor_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlCorrecao_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlCorrecaoAtr_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlTaxaBol_Rec <> 0)")
                oSql.Append(" Or (Recebidas.ValDescontoCusta_rec <> 0)")
                oSql.Append(" Or (Recebidas.ValDescontoImposto_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlMulta_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlJurosParc_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlJuros_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlDesconto_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlAcres_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlJurosParcEmb_Rec <> 0)")
                oSql.Append(" Or (Recebidas.VlCorrecaoEmb_Rec <> 0)")
                oSql.Append(" Or (Recebidas.ValDescontoCondicional_rec <> 0))")

                oRec.ExecuteSql(oSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Same add-into-Conf transfer as the Recebidas overload, but for PropostaParcelaRecebida.
        ''' Company and obra are not columns of that table, so the UPDATE ... FROM form joins it to
        ''' PropostaParcela on the four-part installment key, and from there to PropostaVenda to
        ''' reach Empresa_pven and Obra_pven.
        ''' </summary>
        Public Sub AtualizaValorRecebidasProposta(empresa As Integer, obra As String)
            Try
                Dim oSql As New StringBuilder()
                Dim oPropostaParcelaRecebida As New PropostaParcelaRecebida()

                oSql.Append(" UPDATE PropostaParcelaRecebida Set ")
                oSql.Append("ValorConf_ppr =                    ValorConf_ppr + Valor_ppr, ")
                oSql.Append("VlCorrecaoConf_ppr =               VlCorrecaoConf_ppr + VlCorrecao_ppr, ")
                oSql.Append("VlCorrecaoAtrConf_ppr =            VlCorrecaoAtrConf_ppr + VlCorrecaoAtr_ppr, ")
                oSql.Append("VlTaxaBolConf_ppr =                VlTaxaBolConf_ppr + VlTaxaBol_ppr, ")
                oSql.Append("ValDescontoCustaConf_ppr =         ValDescontoCustaConf_ppr + ValDescontoCusta_ppr, ")
                oSql.Append("ValDescontoImpostoConf_ppr =       ValDescontoImpostoConf_ppr + ValDescontoImposto_ppr, ")
                oSql.Append("VlMultaConf_ppr =                  VlMultaConf_ppr + VlMulta_ppr,  ")
                oSql.Append("VlJurosParcConf_ppr =              VlJurosParcConf_ppr + VlJurosParc_ppr, ")
                oSql.Append("VlJurosConf_ppr =                  VlJurosConf_ppr + VlJuros_ppr, ")
                oSql.Append("VlDescontoConf_ppr =               VlDescontoConf_ppr + VlDesconto_ppr, ")
                oSql.Append("VlAcresConf_ppr =                  VlAcresConf_ppr + VlAcres_ppr, ")
                oSql.Append("VlJurosParcEmbConf_ppr =           VlJurosParcEmbConf_ppr + VlJurosParcEmb_ppr, ")
                oSql.Append("VlCorrecaoEmbConf_ppr =            VlCorrecaoEmbConf_ppr + VlCorrecaoEmb_ppr, ")
                oSql.Append("ValDescontoCondicionalConf_ppr =   ValDescontoCondicionalConf_ppr + ValDescontoCondicional_ppr")
                ' The joins are inner joins. A received installment with no matching
                ' PropostaParcela, or whose proposal has no PropostaVenda, is not updated. The
                ' values added come from the updated row itself, so the joins only decide which
                ' rows are selected.
                oSql.Append("             From PropostaParcelaRecebida ")
                oSql.Append(" INNER Join PropostaParcela ")
                oSql.Append("      On  PropostaParcela.NumParcGer_ppar = PropostaParcelaRecebida.NumParcGer_ppr")
                oSql.Append("      And PropostaParcela.Tipo_pPar = PropostaParcelaRecebida.Tipo_ppr")
                oSql.Append("      And PropostaParcela.NumParc_ppar = PropostaParcelaRecebida.NumParc_ppr")
                oSql.Append("       And PropostaParcela.NumProp_ppar = PropostaParcelaRecebida.NumProp_ppr")
                oSql.Append("  INNER Join PropostaVenda ")
                oSql.Append("       On  PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar")
                oSql.Append("   WHERE(Empresa_pven =" & empresa & ")")
                oSql.Append("    And (Obra_pven = '" & Replace(obra, "'", "''") & "')")
                ' Same selection rule as the Recebidas version: Status_ppr = 1 and at least one
                ' nonzero pending column. This matches AtualizaValorZeradosRecebidasProposta,
                ' which clears exactly these rows afterwards.
                oSql.Append("    And (Status_ppr = 1)")
                oSql.Append("    And ((PropostaParcelaRecebida.Valor_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlCorrecao_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlCorrecaoAtr_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlTaxaBol_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.ValDescontoCusta_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.ValDescontoImposto_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlMulta_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlJurosParc_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlJuros_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlDesconto_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlAcres_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlJurosParcEmb_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.VlCorrecaoEmb_ppr <> 0)")
                oSql.Append("            Or (PropostaParcelaRecebida.ValDescontoCondicional_ppr <> 0))")

                oPropostaParcelaRecebida.ExecuteSql(oSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Second step after AtualizaValorRecebidas(empresa, obra): sets all fourteen pending
        ''' columns to zero on the same selection of rows. The Conf columns are not touched.
        ''' Continuing the example, Valor_Rec 250 becomes 0 while ValorConf_Rec stays 300. Running
        ''' this before the add step would discard the pending amounts instead of moving them.
        ''' </summary>
        Public Sub AtualizaValorZeradosRecebidas(empresa As Integer, obra As String)
            Try
                Dim oSql As New StringBuilder()
                Dim oRec As New Repositorio.Recebidas()

                oSql.Append("   UPDATE Recebidas SET ")
                oSql.Append("       Valor_Rec    = 0, ")
                oSql.Append("       VlCorrecao_Rec = 0,")
                oSql.Append("       VlCorrecaoAtr_Rec = 0,")
                oSql.Append("       VlTaxaBol_Rec = 0,")
                oSql.Append("       ValDescontoCusta_Rec = 0,")
                oSql.Append("       ValDescontoImposto_Rec = 0,")
                oSql.Append("       VlMulta_Rec = 0,")
                oSql.Append("       VlJurosParc_Rec = 0,")
                oSql.Append("       VlJuros_Rec = 0,")
                oSql.Append("       VlDesconto_Rec = 0,")
                oSql.Append("        VlAcres_Rec = 0,")
                oSql.Append("       VlJurosParcEmb_Rec = 0,")
                oSql.Append("       VlCorrecaoEmb_Rec = 0,")
                oSql.Append("       ValDescontoCondicional_rec = 0")
                oSql.Append("   WHERE(Recebidas.Empresa_rec = " & empresa & ")")
                oSql.Append("   And (Recebidas.Obra_Rec    = '" & Replace(obra, "'", "''") & "')")
                ' The status and nonzero filter repeats the add step's filter exactly. If the two
                ' filters ever differ, some rows could be zeroed without having been added into
                ' Conf, or added again on a later run.
                oSql.Append("   And (Recebidas.Status_Rec = 1)")
                oSql.Append("   And ( (Recebidas.Valor_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlCorrecao_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlCorrecaoAtr_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlTaxaBol_Rec <> 0)")
                oSql.Append("   Or (Recebidas.ValDescontoCusta_Rec <> 0)")
                oSql.Append("   Or (Recebidas.ValDescontoImposto_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlMulta_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlJurosParc_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlJuros_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlDesconto_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlAcres_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlJurosParcEmb_Rec <> 0)")
                oSql.Append("   Or (Recebidas.VlCorrecaoEmb_Rec <> 0)")
                oSql.Append("   Or (Recebidas.ValDescontoCondicional_rec <> 0))")

                oRec.ExecuteSql(oSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub
        ''' <summary>
        ''' Second step after AtualizaValorRecebidasProposta: zeroes the pending columns of the same
        ''' joined PropostaParcelaRecebida rows. The statement is run through a Recebidas repository
        ''' instance, but the table and rows it changes come only from the SQL text.
        ''' </summary>
        Public Sub AtualizaValorZeradosRecebidasProposta(empresa As Integer, obra As String)
            Try
                Dim oSql As New StringBuilder()
                Dim oRec As New Repositorio.Recebidas()

                oSql.Append("   UPDATE PropostaParcelaRecebida SET ")
                oSql.Append("       Valor_ppr    = 0, ")
                oSql.Append("       VlCorrecao_ppr = 0,")
                oSql.Append("       VlCorrecaoAtr_ppr = 0,")
                oSql.Append("       VlTaxaBol_ppr = 0,")
                oSql.Append("       ValDescontoCusta_ppr = 0,")
                oSql.Append("       ValDescontoImposto_ppr = 0,")
                oSql.Append("       VlMulta_ppr = 0,")
                oSql.Append("       VlJurosParc_ppr = 0,")
                oSql.Append("       VlJuros_ppr = 0,")
                oSql.Append("       VlDesconto_ppr = 0,")
                oSql.Append("        VlAcres_ppr = 0,")
                oSql.Append("       VlJurosParcEmb_ppr = 0,")
                oSql.Append("       VlCorrecaoEmb_ppr = 0,")
                oSql.Append("       ValDescontoCondicional_ppr = 0")
                oSql.Append("             From PropostaParcelaRecebida ")
                oSql.Append(" INNER Join PropostaParcela ")
                oSql.Append("      On  PropostaParcela.NumParcGer_ppar = PropostaParcelaRecebida.NumParcGer_ppr")
                oSql.Append("      And PropostaParcela.Tipo_pPar = PropostaParcelaRecebida.Tipo_ppr")
                oSql.Append("      And PropostaParcela.NumParc_ppar = PropostaParcelaRecebida.NumParc_ppr")
                oSql.Append("       And PropostaParcela.NumProp_ppar = PropostaParcelaRecebida.NumProp_ppr")
                oSql.Append("  INNER Join PropostaVenda ")
                oSql.Append("       On  PropostaVenda.NumProp_pven = PropostaParcela.NumProp_ppar")
                ' The company and obra come from PropostaVenda through the joins, matching the add
                ' step so both statements select the same received installments.
                oSql.Append("   WHERE(Empresa_pven =" & empresa & ")")
                oSql.Append("   And (Obra_pven = '" & Replace(obra, "'", "''") & "')")
                oSql.Append("   And (Status_ppr = 1)")
                oSql.Append("   And ( (PropostaParcelaRecebida.Valor_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlCorrecao_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlCorrecaoAtr_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlTaxaBol_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.ValDescontoCusta_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.ValDescontoImposto_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlMulta_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlJurosParc_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlJuros_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlDesconto_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlAcres_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlJurosParcEmb_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.VlCorrecaoEmb_ppr <> 0)")
                oSql.Append("   Or (PropostaParcelaRecebida.ValDescontoCondicional_ppr <> 0))")

                oRec.ExecuteSql(oSql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Checks each payment form list of the DTO and reports the outcome through the ByRef
        ''' resultado. A missing DTO counts as success, since there is nothing to check. Sucesso is
        ''' set to True only when every one of the five list validators returns True.
        ''' </summary>
        Private Sub ValidarValoresFormasPgto(ByVal dtoFormaPagamento As DTOFormaPagamento, ByRef resultado As ResultadoExecucao)

            If IsNothing(dtoFormaPagamento) Then
                resultado.Sucesso = True
                Exit Sub
            End If


            ' The non-short-circuit Or calls all five validators even after one fails. For
            ' example, bad cheques do not stop Bens, Dinheiro, CredEletro and Cartao from being
            ' checked, so each can record its own problem in resultado. Changing this to OrElse
            ' would stop at the first failure.
            If Not ValidarListaCheque(dtoFormaPagamento.Cheques, resultado) Or
               Not ValidarListaBens(dtoFormaPagamento.Bens, resultado) Or
               Not ValidarListaDinheiro(dtoFormaPagamento.Dinheiro, resultado) Or
               Not ValidarListaCreditoEletronico(dtoFormaPagamento.CredEletro, resultado) Or
               Not ValidarListaCartao(dtoFormaPagamento.Cartao, resultado) Then
                ' On failure the method leaves Sucesso exactly as the validators or the caller
                ' left it, without setting it here.
                Exit Sub
            End If

            ' Reached only when the DTO is present and all five lists passed validation.
            resultado.Sucesso = True

        End Sub

    End Class
End Namespace
