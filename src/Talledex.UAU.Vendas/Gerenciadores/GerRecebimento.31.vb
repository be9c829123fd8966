' Supports the receipt workflow for sales proposals and installments. It checks whether a proposal
' may be received and whether its reservation term allows it, finds a proposal by bank and
' "SeuNumero", splits commission-control rows when an installment is paid partially, and maps
' receipt types to numeric codes. It also builds and fills a campaign-discount copy of
' ContasReceberCalc, picks the installment type for a partial remainder, and moves VendaHist
' maintenance dates back. SQL is assembled as text in a StringBuilder, with numeric inputs
' converted by CLng/CInt and string inputs quote-doubled. SelectIntoContasReceberCampanhaDesconto
' must run before the statements returned by AtualizaDescontoContasReceber. AlterarDataManutencao
' calls its three private helpers in a fixed order: validate, check, update.
Option Explicit On
Imports Talledex.UAU.Repositorio.Enumeradores
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL.Schema
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores
    Partial Public Class GerRecebimento

        ''' <summary>
        ''' Returns True when the proposal is not found or its Status_pven is 2 or 6, and False for
        ''' any other status. Errors, including a failed CLng conversion, are rethrown to the
        ''' caller.
        ''' </summary>
        Public Function PermiteRealizarRecebimentoProposta(NumeroProposta As String) As Boolean
            Dim strSQL As New StringBuilder
            Dim UAUrst As UAUrecordset
            Dim boPropostaVenda As PropostaVenda

            UAUrst = New UAUrecordset
            boPropostaVenda = New PropostaVenda

            Try

                strSQL.AppendLine("  SELECT Status_pven")
                strSQL.AppendLine("  FROM PropostaVenda")
                strSQL.AppendLine("  WHERE")

                ' CLng makes sure only a number is concatenated into the WHERE clause. A
                ' non-numeric NumeroProposta raises a conversion error before any query runs.
                strSQL.Append(" NumProp_pven = ").Append(CLng(NumeroProposta))

                UAUrst = boPropostaVenda.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

                If Not UAUrst.EOF Then

                    ' Both comparisons must be true to block. For status 2 the first comparison is
                    ' false, so True is returned. For status 3 both are true, so False is
                    ' returned.
                    If UAUrst.Fields.Item("Status_pven").Value <> 2 And
                            UAUrst.Fields.Item("Status_pven").Value <> 6 Then

                        Return False

                    Else

                        Return True

                    End If

                Else

                    ' A proposal with no row in PropostaVenda is not blocked.
                    Return True

                End If

            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Returns True when the proposal is missing, its TermoReserva_pven is NULL, or the value
        ''' equals 1. Any other stored value returns False.
        ''' </summary>
        Public Function VerificaTermoReservaProposta(NumeroProposta As String) As Boolean

            Dim strSQL As New StringBuilder
            Dim UAUrst As New UAUrecordset
            Dim boPropostaVenda As New PropostaVenda

            Try

                strSQL.AppendLine("SELECT TermoReserva_pven")
                strSQL.AppendLine("FROM PropostaVenda")
                strSQL.AppendLine(String.Format("WHERE NumProp_pven = {0}", CLng(NumeroProposta)))

                UAUrst = boPropostaVenda.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

                If UAUrst.EOF Then
                    Return True
                Else
                    ' The DBNull test runs first so a NULL field never reaches the numeric
                    ' comparison with 1.
                    If IsDBNull(UAUrst.Fields.Item("TermoReserva_pven").Value) Then
                        Return True
                    ElseIf UAUrst.Fields.Item("TermoReserva_pven").Value = 1 Then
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
        ''' Returns the proposal number recorded in PropostaRecebAutoConfirmado for a bank and
        ''' "SeuNumero" pair, or 0 when no row matches. If several distinct proposals match, only
        ''' the first row the recordset returns is used.
        ''' </summary>
        Public Function RotinaQueTrazNumeroDaProposta(banco As Integer, SeuNumero As String) As Integer

            Dim strSQL As New StringBuilder
            Dim UAUrst As UAUrecordset
            Dim boPropostaRecebAutoConfirmado As PropostaRecebAutoConfirmado
            Dim numProposta As Integer

            UAUrst = New UAUrecordset
            boPropostaRecebAutoConfirmado = New PropostaRecebAutoConfirmado
            numProposta = 0

            Try

                strSQL.AppendLine("  SELECT DISTINCT NumProp_rea")
                strSQL.AppendLine("  FROM PropostaRecebAutoConfirmado")
                ' AppendLine puts the bank number on its own line before the AND clause, and SQL
                ' treats that line break as ordinary whitespace.
                strSQL.AppendLine("  WHERE Banco_rea = ").AppendLine(CInt(banco))
                strSQL.AppendLine("  AND SeuNum_rea = ").Append(CLng(SeuNumero))

                UAUrst = boPropostaRecebAutoConfirmado.LoadSqlRecordset(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdStoredProc)

                If Not UAUrst.EOF Then

                    Return CInt(UAUrst.Fields.Item("NumProp_rea").Value)

                Else

                    Return numProposta

                End If


            Catch ex As Exception

                Throw

            End Try

        End Function

        ''' <summary>
        ''' Handles an installment that is paid partially and whose remainder moves to a new
        ''' installment. Each commission-control row linked to the original installment keeps a
        ''' share proportional to valorPago. A new row carrying the rest is saved against
        ''' numParcNew/numParcGerNew, with novaData and novoTipoParc. Nothing is written when no
        ''' linked rows exist.
        ''' </summary>
        Public Sub NovoVinculoComissoes(empresa As Integer, obra As String, numVenda As Integer, numParc As Integer, tipoParc As String, numParcGer As Integer, numParcNew As Integer, numParcGerNew As Integer, valorTotalParcela As Double, valorPago As Double, novaData As Date, novoTipoParc As String)
            Dim geraComissao As New Comp.GerComissao

            Dim lstControleComissao As New List(Of ControleComissaoInfo)

            Dim strComissaoVinculada As String

            Dim oRegInsere As New ControleComissao
            Dim oRegNovaParcela As New ControleComissao

            Dim ValTotalComDoc As Double
            Dim ValTotalSemDoc As Double

            Try


                ' Builds the link key with its surrounding single quotes included. For example,
                ' tipoParc "P", numParc 3 and numParcGer 0 give '|P|3|0|'.
                strComissaoVinculada = String.Format("'|{0}|{1}|{2}|'", tipoParc, numParc.ToString(), numParcGer.ToString())

                lstControleComissao = geraComissao.ConsultarControleComissaoVinculadaAParcela(CShort(empresa), obra, numVenda, strComissaoVinculada)

                If lstControleComissao.Count > 0 Then

                    For Each Linha As ControleComissaoInfo In lstControleComissao

                        Dim vendedor As Integer
                        vendedor = Linha.CodPes_ctrc

                        ' This chain of checks turns default or sentinel values on the loaded row
                        ' into column nulls before AddNew copies the row. These values are Nothing
                        ' dates, MinValue numbers, non-positive ids and empty strings.
                        If Linha.DataPgto_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataPgto_ctrc)
                        End If

                        If Linha.PorcentVenda_ctrc = Double.MinValue Then
                            Linha.SetColumnNull(Linha.ColumnNames.PorcentVenda_ctrc)
                        End If

                        If Linha.NumProc_ctrc <= 0 Then
                            Linha.SetColumnNull(Linha.ColumnNames.NumProc_ctrc)
                        End If

                        If Linha.DataLiberacao_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataLiberacao_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.UsrPagou_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.UsrPagou_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.UsrCancelou_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.UsrCancelou_ctrc)
                        End If

                        If Linha.DataCancelou_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataCancelou_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.Obs_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.Obs_ctrc)
                        End If

                        If Linha.Anexos_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.Anexos_ctrc)
                        End If

                        If Linha.EmpresaProc_ctrc <= 0 Then
                            Linha.SetColumnNull(Linha.ColumnNames.EmpresaProc_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.ObraProc_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.ObraProc_ctrc)
                        End If

                        If Linha.DataAcrescimo_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataAcrescimo_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.UsrAcrescimo_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.UsrAcrescimo_ctrc)
                        End If

                        If Linha.DataDesconto_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataDesconto_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.UsrDesconto_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.UsrDesconto_ctrc)
                        End If

                        If Linha.NumRecibo_ctrc <= 0 Then
                            Linha.SetColumnNull(Linha.ColumnNames.NumRecibo_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.UsrLiberacao_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.UsrLiberacao_ctrc)
                        End If

                        If Linha.EmpresaBanco_ctrc = Short.MinValue Then
                            Linha.SetColumnNull(Linha.ColumnNames.EmpresaBanco_ctrc)
                        End If

                        If Linha.NumeroBanco_ctrc = Short.MinValue Then
                            Linha.SetColumnNull(Linha.ColumnNames.NumeroBanco_ctrc)
                        End If

                        If String.IsNullOrEmpty(Linha.ContaBanco_ctrc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.ContaBanco_ctrc)
                        End If

                        If Linha.DataPrevPgto_ctrc = Nothing Then
                            Linha.SetColumnNull(Linha.ColumnNames.DataPrevPgto_ctrc)
                        End If

                        If Linha.NumParc_ctrc = Integer.MinValue Then
                            Linha.SetColumnNull(Linha.ColumnNames.NumParc_ctrc)
                        End If

                        If Linha.NumParcGer_ctc = Integer.MinValue Then
                            Linha.SetColumnNull(Linha.ColumnNames.NumParcGer_ctc)
                        End If

                        If String.IsNullOrEmpty(Linha.TipoPar_ctc) Then
                            Linha.SetColumnNull(Linha.ColumnNames.TipoPar_ctc)
                        End If

                        If Linha.StatusEscritura_ctc <= 0 Then
                            Linha.SetColumnNull(Linha.ColumnNames.StatusEscritura_ctc)
                        End If

                        ' Reads the seller's highest commission number in the sale. The new row
                        ' below takes the next number.
                        Dim numComissao As Integer = geraComissao.RetornaMaiorValorControleDeComissaoDoVendedorNaVenda(vendedor, CShort(empresa), numVenda, obra)

                        ' Both objects are seeded from the same loaded row and are reused on every
                        ' iteration. oRegInsere holds the share that stays on the original
                        ' installment, and oRegNovaParcela holds the share for the new one.
                        oRegInsere.AddNew(Linha)
                        oRegNovaParcela.AddNew(Linha)

                        ValTotalComDoc = oRegInsere.ValComissao_ctrc
                        ' The retained share is the commission times valorPago over
                        ' valorTotalParcela, rounded to cents. For example, commission 100.00,
                        ' paid 400 of 1000 gives 40.00, and the new row then gets 100.00 - 40.00 =
                        ' 60.00.
                        ValTotalSemDoc = Math.Round((valorPago * oRegInsere.ValComissao_ctrc) / valorTotalParcela, 2)

                        ' Below one cent the original row keeps nothing. For example, commission
                        ' 4.00 with 1 paid of 1000 gives 0.004, which rounds to 0.00, so the full
                        ' 4.00 moves to the new installment.
                        If ValTotalSemDoc >= 0.01 Then
                            oRegInsere.ValComissao_ctrc = ValTotalSemDoc
                            oRegInsere.Update(False)
                            oRegNovaParcela.ValComissao_ctrc = Math.Round(ValTotalComDoc - ValTotalSemDoc, 2)
                        Else
                            ' The original row is only flagged here. The whole commission value is
                            ' carried to the new row instead.
                            oRegInsere.MarkAsDeleted()
                            oRegNovaParcela.ValComissao_ctrc = ValTotalComDoc
                        End If

                        ' The new row gets a fresh commission number and the new installment's
                        ' keys, date and type. All other columns are copied from the original.
                        oRegNovaParcela.NumComissao_ctrc = numComissao + 1
                        oRegNovaParcela.NumParc_ctrc = numParcNew
                        oRegNovaParcela.NumParcGer_ctc = numParcGerNew
                        oRegNovaParcela.DataPrevPgto_ctrc = novaData
                        oRegNovaParcela.TipoPar_ctc = novoTipoParc

                        oRegNovaParcela.Save(False)

                    Next

                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Translates a one-letter receipt type into a numeric code. Matching is case-sensitive,
        ''' and unknown letters, including lowercase ones, return 0.
        ''' </summary>
        Public Function MeioDeRecebimentoUtilizado(ByVal tipoRecebimento As String, ByVal dadosRecebimento As DTOAssistenteRecebimento) As Integer
            Try
                Select Case tipoRecebimento
                    Case "B"
                        Return 9
                    Case "C"
                        Return 8
                    Case "D"
                        Return 6
                    Case "E"
                        ' Only the "E" branch reads dadosRecebimento, so a Nothing argument fails
                        ' only for that type. Boleto or digital-intermediary receipts take
                        ' priority over a Pix txid.
                        If dadosRecebimento.EhRecebimentoDeBoleto OrElse dadosRecebimento.EhRecebimentoIntermediarioDigital Then
                            Return 1
                        ElseIf Not String.IsNullOrEmpty(dadosRecebimento.TxidTransacaoPix) Then
                            Return 2
                        Else
                            Return 7
                        End If
                    Case "T"
                        Return 4
                    Case Else
                        Return 0
                End Select
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Drops dbo.ContasReceberCampanhaDesconto if it exists and recreates it as a full copy of
        ''' ContasReceberCalc, so any earlier contents are lost. It then adds two nonclustered
        ''' indexes. The UPDATE text from AtualizaDescontoContasReceber needs this table to exist.
        ''' </summary>
        Public Sub SelectIntoContasReceberCampanhaDesconto()
            Dim strSql As New StringBuilder
            Dim boContasReceberCalc As New ContasReceberCalc

            strSql.Clear()
            strSql.AppendLine("  If OBJECT_ID('dbo.ContasReceberCampanhaDesconto', 'U') IS NOT NULL ")
            strSql.AppendLine("  begin ")
            strSql.AppendLine("      Drop table dbo.ContasReceberCampanhaDesconto; ")
            strSql.AppendLine("  End ")
            ' SELECT INTO copies every source column and appends three numeric columns initialized
            ' to 0. ValorDescontoCampanha and ValorFinal are numeric(18,2), and PercentualDesconto
            ' is numeric(18,4).
            strSql.AppendLine("      Select *, CAST(0 AS numeric(18, 2)) AS ValorDescontoCampanha, CAST(0 AS numeric(18, 2)) AS ValorFinal, CAST(0 AS numeric(18, 4)) as PercentualDesconto ")
            strSql.AppendLine("  into dbo.ContasReceberCampanhaDesconto ")
            strSql.AppendLine("  From dbo.ContasReceberCalc; ")

            boContasReceberCalc.ExecuteSql(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            strSql.Clear()
            ' This index is keyed on the full installment key that the UPDATE from
            ' AtualizaDescontoContasReceber filters on. It includes the value columns, so rows are
            ' located without reading the base table.
            strSql.AppendLine("  CREATE NONCLUSTERED INDEX [IX_ContasReceberCampanhaDesconto_chaveParcela] ON [dbo].[ContasReceberCampanhaDesconto] ([Empresa_crc], [Obra_crc], [NumVend_crc], [NumParc_crc], [Tipo_crc], [NumParcGer_crc]) INCLUDE ([DataCalc_crc], [ValParcela_crc], [ValPrincipal_crc], [ValPrincipalPrice_crc], [ValJurosComp_crc], [ValJurosCompPrice_crc], [ValCorrecao_crc], [ValJuroAtraso_crc], [ValMultaAtraso_crc], [ValCorrecaoAtraso_crc], [ValDescontoCusta_crc], [ValDescontoImposto_crc], [ValTaxaBol_crc], [ValParcelaAntec_crc], [ValJurosCompAntec_crc], [ValJurosCompPriceAntec_crc], [ValCorrecaoAntec_crc], [CapJuros_crc], [CapCorrecao_crc], [Cap_crc], [ValDescontoAVPPorFaixa_crc], [ValorDescontoCampanha], [ValorFinal], [PercentualDesconto]); ")
            boContasReceberCalc.ExecuteSql(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

            strSql.Clear()
            ' This second index serves lookups filtered only by Empresa_crc and Obra_crc.
            strSql.AppendLine("  CREATE NONCLUSTERED INDEX [IX_ContasReceberCampanhaDesconto_EmpObra] ON [dbo].[ContasReceberCampanhaDesconto] ([Empresa_crc], [Obra_crc]) INCLUDE ([NumVend_crc], [NumParc_crc], [Tipo_crc], [NumParcGer_crc], [DataCalc_crc], [ValParcela_crc], [ValPrincipal_crc], [ValPrincipalPrice_crc], [ValJurosComp_crc], [ValJurosCompPrice_crc], [ValCorrecao_crc], [ValJuroAtraso_crc], [ValMultaAtraso_crc], [ValCorrecaoAtraso_crc], [ValDescontoCusta_crc], [ValDescontoImposto_crc], [ValTaxaBol_crc], [ValParcelaAntec_crc], [ValJurosCompAntec_crc], [ValJurosCompPriceAntec_crc], [ValCorrecaoAntec_crc], [CapJuros_crc], [CapCorrecao_crc], [Cap_crc], [ValDescontoAVPPorFaixa_crc], [ValorDescontoCampanha], [ValorFinal], [PercentualDesconto]); ")
            boContasReceberCalc.ExecuteSql(strSql.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

        End Sub

        ''' <summary>
        ''' Builds an UPDATE statement but does not execute it; the caller runs or batches the
        ''' returned text. When ValorDesconto is 0 it returns an empty string. For example, a
        ''' discount of 50 on ValParcelaAntec_crc 1000 sets ValorFinal to 950 and PercentualDesconto
        ''' to 5.
        ''' </summary>
        Public Function AtualizaDescontoContasReceber(ValorDesconto As Double, empresa As String, obra As String, NumParc As Integer, NumParcGer As Integer, NumVenda As String, TipoParc As String) As String
            Dim strSQL As New StringBuilder
            Dim boContasReceberCalc As New ContasReceberCalc

            If ValorDesconto <> 0 Then
                strSQL.Clear()
                strSQL.AppendLine("  Update dbo.ContasReceberCampanhaDesconto ")
                ' ToString follows the current culture. Replacing a comma with a dot turns a value
                ' such as "12,5" into the SQL literal 12.5.
                strSQL.AppendFormat("  set ValorDescontoCampanha = {0}, ", ValorDesconto.ToString.Replace(",", "."))
                strSQL.AppendFormat("  ValorFinal = ValParcelaAntec_crc - {0}, ", ValorDesconto.ToString.Replace(",", "."))
                strSQL.AppendFormat("  PercentualDesconto = (({0} / ValParcelaAntec_crc) * 100)", ValorDesconto.ToString.Replace(",", "."))
                ' Obra and TipoParc have single quotes doubled so their text stays inside the SQL
                ' string literals.
                strSQL.AppendFormat("  Where Empresa_crc = {0} and Obra_crc = '{1}' ", empresa, Replace(obra, "'", "''"))
                strSQL.AppendFormat("  and NumVend_crc = {0} and NumParc_crc = {1} ", NumVenda, NumParc)
                strSQL.AppendFormat("  and Tipo_crc = '{0}' and NumParcGer_crc = {1}; ", Replace(TipoParc, "'", "''"), NumParcGer)
            End If

            Return strSQL.ToString

        End Function

        ''' <summary>
        ''' Looks up the type configured in TipoNovaParcelaParcial_par for the origin type. The
        ''' self-join ensures the returned code exists in Parcelas. When nothing is configured or
        ''' the value is empty, the origin type is returned. For example, "P" configured with "R"
        ''' returns "R", and an unconfigured "P" returns "P".
        ''' </summary>
        Public Function BuscaNovoTipoParcelaRecebimentoParcial(tipoParcOrigem As String) As String

            Dim strSQL As New StringBuilder
            Dim boSqlClientEntity As New SqlClientEntity
            Dim ParcelaDeOrigem As String = ""
            Dim uautrs As Recordset

            Try

                strSQL.Append(" SELECT ParcelasAux.Tipo_par")
                strSQL.Append(" FROM Parcelas ")
                strSQL.Append(" INNER JOIN Parcelas AS ParcelasAux ")
                strSQL.Append(" ON Parcelas.TipoNovaParcelaParcial_par = ParcelasAux.Tipo_par ")
                strSQL.Append(" WHERE Parcelas.Tipo_par = '" & Replace(tipoParcOrigem, "'", "''") & "'")

                uautrs = boSqlClientEntity.ExecuteSql(strSQL.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)

                ' An empty ADO recordset has BOF set, so a recordset that is not at BOF has a
                ' current row to read.
                If Not uautrs.BOF Then
                    ParcelaDeOrigem = uautrs.Fields.Item("Tipo_par").Value
                End If

                If String.IsNullOrEmpty(ParcelaDeOrigem) Then
                    ParcelaDeOrigem = tipoParcOrigem
                End If

                Return ParcelaDeOrigem

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Moves VendaHist maintenance dates later than the receipt date back to the first day of
        ''' the receipt month. It returns quietly when arguments are missing, dates fail to parse,
        ''' validation fails, or no qualifying history exists.
        ''' </summary>
        Public Sub AlterarDataManutencao(Empresa As Short, Obra As String, NumVenda As Integer, DataRecebimento As String, DataVenda As String)
            Try
                ' Comparing a Short or Integer with Nothing compares with 0, so Empresa 0 or
                ' NumVenda 0 also exits early.
                If Empresa = Nothing OrElse String.IsNullOrEmpty(Obra) OrElse NumVenda = Nothing OrElse String.IsNullOrEmpty(DataRecebimento) OrElse String.IsNullOrEmpty(DataVenda) Then
                    Exit Sub
                End If

                Dim objDataRecebimento As Date
                ' Both date strings are parsed with the current culture. vlData is the first day
                ' of the receipt month, so a receipt on the 17th gives the 1st of that month.
                If Date.TryParse(DataRecebimento, objDataRecebimento) Then
                    Dim vlData As Date = New Date(objDataRecebimento.Year, objDataRecebimento.Month, 1)

                    Dim novaData As Date
                    If Date.TryParse(DataVenda, novaData) Then
                        ' The validation runs before the database existence check, and the update
                        ' happens only when both succeed.
                        If ValidarNovaDataHistoricoVenda(Empresa, vlData, novaData) Then
                            If ExisteManutencaoASerAlterada(Empresa, Obra, NumVenda, objDataRecebimento) Then
                                AtualizarDataManutencaoRec(Empresa, Obra, NumVenda, objDataRecebimento, vlData)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Returns True when the sale has at least one VendaHist row dated after the receipt and no
        ''' row after that date has TipoMnt_vhist 0 or 2. The NOT EXISTS subquery is not correlated
        ''' with the outer row. A single later row of type 0 or 2 therefore makes the whole result
        ''' False.
        ''' </summary>
        Private Function ExisteManutencaoASerAlterada(Empresa As Short, Obra As String, NumVenda As Integer, DataRecebimento As Date) As Boolean
            Dim strSQL As New StringBuilder
            Dim uautrs As New UAUrecordset
            Dim bo As New VendaHist

            Try

                strSQL.Append("  SELECT * From VendaHist")
                strSQL.Append("  WHERE Empresa_vhist = ").Append(Empresa)
                strSQL.Append(" AND Obra_vhist = '").Append(Replace(Obra, "'", "''")).Append("'")
                strSQL.Append("  AND NumVend_vhist = ").Append(NumVenda)
                ' The date is written with a fixed yyyy-MM-dd pattern instead of the culture's
                ' default format.
                strSQL.Append("  AND DataMnt_vhist > '").Append(DataRecebimento.ToString("yyyy-MM-dd"))
                strSQL.Append("'  AND NOT EXISTS ( ")
                strSQL.Append("  SELECT * From VendaHist")
                strSQL.Append("  WHERE Empresa_vhist = ").Append(Empresa)
                strSQL.Append(" AND Obra_vhist = '").Append(Replace(Obra, "'", "''")).Append("'")
                strSQL.Append("  AND NumVend_vhist = ").Append(NumVenda)
                strSQL.Append("  AND DataMnt_vhist > '").Append(DataRecebimento.ToString("yyyy-MM-dd"))
                strSQL.Append("'  AND TipoMnt_vhist in (0,2))")

                uautrs = bo.LoadSqlRecordset(strSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

                If Not uautrs.EOF Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Accepts the new date only when FechouCaixaContabil reports Sucesso, the date is not in
        ''' the future, and it is not before the sale date. For example, a sale dated the 10th of
        ''' the receipt month fails, because the 1st of that month is earlier.
        ''' </summary>
        Private Function ValidarNovaDataHistoricoVenda(Empresa As Short, DataNova As Date, DataVenda As Date) As Boolean
            Dim ger As New Comp.GerFechamFiscal

            If ger.FechouCaixaContabil(DataNova, 1, CInt(Empresa), DataNova, 0, 0, "", True).Sucesso = False Then
                Return False
            End If

            ' Now includes the time of day, while DataNova is midnight of the first of the month.
            If DataNova > Now Or DataNova < DataVenda Then
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' The WHERE clause filters on NovaData, so every maintenance row of the sale dated after
        ''' the first of the month is set to that day. This includes rows between the first of the
        ''' month and the receipt date.
        ''' </summary>
        Private Sub AtualizarDataManutencaoRec(Empresa As Short, Obra As String, NumVenda As Integer, DataRecebimento As Date, NovaData As Date)
            Dim strSQL As New StringBuilder
            Dim bo As New VendaHist

            Try

                strSQL.AppendLine(" UPDATE VendaHist")
                strSQL.Append(" SET DataMnt_vhist = '").Append(NovaData.ToString("yyyy-MM-dd")).Append("'")
                strSQL.Append(" WHERE Empresa_vhist = ").Append(Empresa)
                strSQL.Append(" AND Obra_vhist = '").Append(Replace(Obra, "'", "''")).Append("'")
                strSQL.Append(" AND NumVend_vhist = ").Append(NumVenda)
                strSQL.Append(" AND DataMnt_vhist > '").Append(NovaData.ToString("yyyy-MM-dd")).Append("'")

                bo.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText, 0)

            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
