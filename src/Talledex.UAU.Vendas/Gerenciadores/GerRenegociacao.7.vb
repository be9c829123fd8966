' Turns renegotiation details into stored data. Two private helpers render a recordset of
' insurance rows or of indexer plan rows as a plain-text, tab-separated table with a dashed
' underline. A public routine attaches optional comments to the sale through GerAnexo. Two private
' routines rewrite the sale's financing record and its VendasRecebidas settings with hand-built
' SQL, reading everything from one DTOAssistenteRenegociacao and matching rows on its Empresa,
' Obra and NumeroVenda. Text values get their single quotes doubled, and default dates or empty
' texts mostly become NULL; every routine rethrows any exception unchanged.
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.VendasProxy
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Interfaces
Imports Talledex.UAU.Vendas.Utils
Imports Newtonsoft.Json
Imports System.Dynamic
Imports Talledex.UAU.RegistroRecebiveis
Imports System.Web.Script.Serialization

Namespace Gerenciadores

    Partial Public Class GerRenegociacao

#Region "Metodos privados para inserir detalhes de renegociação"

        ''' <summary>
        ''' Reads the recordset from its current position to EOF and leaves it at EOF for the
        ''' caller. An empty recordset still yields the header, the dash line and a final blank
        ''' line. Every line, the header included, ends with a tab before its CrLf.
        ''' </summary>
        Private Function RetornaComentarioSeguro(rsSeguro As UAUADODB.Recordset) As String
            Dim strRetorno As String
            Dim sb As New StringBuilder
            Dim o_ColunasCom() As String
            Dim sbDetalhe As New StringBuilder
            Dim strTemp As String
            Dim lngCont As Integer

            Try
                ' Each header's length is also the minimum width of that column's cells, so renaming
                ' a header changes how much padding every value gets.
                o_ColunasCom = New String() {"Tipo", "Por taxa", "Valor", "CAP"}
                sbDetalhe.Clear()
                ' The dash row gets one hyphen per header character, so "Por taxa" is underlined
                ' with eight hyphens and "CAP" with three.
                For lngCont = 0 To UBound(o_ColunasCom)
                    sbDetalhe.Append(StrDup(Len(o_ColunasCom(lngCont)), "-") & vbTab)
                    sb.Append(o_ColunasCom(lngCont) & vbTab)
                Next
                sb.Append(vbCrLf & sbDetalhe.ToString & vbCrLf)

                With rsSeguro
                    Do While Not .EOF
                        ' lngCont runs 1 to 4 here because Choose is one-based, while the header
                        ' array is zero-based; that is why the width lookup uses lngCont - 1.
                        For lngCont = 1 To UBound(o_ColunasCom) + 1
                            ' sbDetalhe is reused: after holding the dash row, it only serves as a
                            ' width gauge filled with as many spaces as the current header has
                            ' characters. Clear is needed, or the widths would add up across
                            ' columns.
                            sbDetalhe.Clear()
                            sbDetalhe.Append(Space(Len(o_ColunasCom(lngCont - 1))))

                            ' Choose and IIf are ordinary functions, so all four fields and both
                            ' Format calls are evaluated for every cell, not only for the chosen
                            ' one. Tipo 0 shows as MIP and any other value as DFI. PorTaxa 0 shows
                            ' "0 - Não" and any other value "1 - Sim", but the amount format tests
                            ' for exactly 1. For a rate such as 0.0125 that format keeps all four
                            ' decimals, while "Standard" gives two decimals with a thousands
                            ' separator.
                            strTemp = Choose(lngCont,
                                             IIf(.Fields("Tipo_vseg").Value = 0, "MIP", "DFI"),
                                             IIf(.Fields("PorTaxa_vseg").Value = 0, "0 - Não", "1 - Sim"),
                                             IIf(.Fields("PorTaxa_vseg").Value = 1,
                                                 Format(.Fields("Valor_vseg").Value, "0.00#############"),
                                                 Format(.Fields("Valor_vseg").Value, "Standard")),
                                             .Fields("Cap_vseg").Value)

                            ' PadRight pads with spaces to the header width and never cuts. For
                            ' example, "0 - Não" becomes eight characters under "Por taxa", and an
                            ' amount longer than the five-wide "Valor" column is shown whole.
                            strTemp = strTemp.PadRight(sbDetalhe.Length)

                            sb.Append(strTemp & vbTab)
                        Next

                        ' Ends the row once all four cells have been appended.
                        sb.Append(vbCrLf)
                        ' MoveNext is the only thing that advances the loop toward EOF.
                        .MoveNext()
                    Loop
                End With
                ' The extra CrLf leaves a blank line after the last row.
                sb.Append(vbCrLf)
                strRetorno = sb.ToString
            Catch ex As Exception
                Throw
            End Try

            Return strRetorno
        End Function

        ''' <summary>
        ''' Uses the same layout as RetornaComentarioSeguro with three columns. It differs in two
        ''' ways: an empty recordset gives an empty string with no header, and no trailing blank
        ''' line is added.
        ''' </summary>
        Private Function RetornaComentarioPlanoIndexador(rsPlano As UAUADODB.Recordset) As String
            Dim strRetorno As String
            Dim sb As New StringBuilder
            Dim o_ColunasCom() As String
            Dim sbDetalhe As New StringBuilder
            Dim strTemp As String
            Dim lngCont As Integer

            Try
                With rsPlano
                    If Not .EOF Then
                        ' The column widths come from the trailing spaces inside the header names:
                        ' 7, 10 and 11 characters. The ten-wide Data column fits a dd/MM/yyyy date
                        ' exactly.
                        o_ColunasCom = New String() {"Grupo  ", "Data      ", "Idx. Reaj  "}
                        sbDetalhe.Clear()
                        For lngCont = 0 To UBound(o_ColunasCom)
                            sbDetalhe.Append(StrDup(Len(o_ColunasCom(lngCont)), "-") & vbTab)
                            sb.Append(o_ColunasCom(lngCont) & vbTab)
                        Next
                        sb.Append(vbCrLf & sbDetalhe.ToString & vbCrLf)

                        Do While Not .EOF
                            For lngCont = 1 To UBound(o_ColunasCom) + 1
                                sbDetalhe.Clear()
                                sbDetalhe.Append(Space(Len(o_ColunasCom(lngCont - 1))))

                                strTemp = Choose(lngCont,
                                                 .Fields("GrupoIdx_pidx").Value,
                                                 Format(.Fields("Data_pidx").Value, "dd/MM/yyyy"),
                                                 .Fields("IdxReaj_pidx").Value)

                                ' Unlike PadRight, LSet pads or truncates to exactly the header
                                ' width. A nine-character GrupoIdx_pidx value is therefore cut to
                                ' its first seven characters.
                                strTemp = LSet(strTemp, sbDetalhe.Length)

                                sb.Append(strTemp & vbTab)
                            Next

                            sb.Append(vbCrLf)
                            .MoveNext()
                        Loop
                    End If
                End With
                ' When there were no rows, sb was never written to, so the result is String.Empty.
                strRetorno = sb.ToString
            Catch ex As Exception
                Throw
            End Try

            Return strRetorno
        End Function

        ''' <summary>
        ''' Inserts up to two independent comments under tipoComent and constanteChave. The first is
        ''' the parcDesvSecuritizacao text as a user-selected comment stamped with the current time.
        ''' The second is an integrator API usage note with a fixed description, written only when
        ''' codDesenvolvedor is given. If both are empty, nothing is inserted. Using disposes the
        ''' GerAnexo instance even when an insert throws.
        ''' </summary>
        Public Sub InserirComentariosVendaRenegociada(tipoComent As GerAnexo.TipoComentario, constanteChave As String, usuario As String, empresa As Integer, parcDesvSecuritizacao As String, codDesenvolvedor As String)
            Dim sTexto As String = String.Empty

            Try
                Using anexo As New GerAnexo
                    With anexo
                        If Not String.IsNullOrEmpty(parcDesvSecuritizacao) Then
                            .InserirComentario(tipoComent, constanteChave, parcDesvSecuritizacao, Now, usuario, empresa, , GerAnexo.TipoSelecaoComentario.SelecionadoUsuario)
                        End If
                        If Not String.IsNullOrEmpty(codDesenvolvedor) Then
                            .InserirComentarioUsoAPIPorIntegrador(tipoComent, constanteChave, "Renegociação de Venda", codDesenvolvedor, usuario, empresa)
                        End If
                    End With
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Replaces the sale's VendasFinanciamentoImobiliario row: the existing row is always
        ''' deleted, and a new one is written only when a signing date or a positive amount is
        ''' present. A sale with none of these ends up with no row at all.
        ''' </summary>
        Private Sub AtualizarDataAssinaturaContratoFinanciamento(ByVal dtoVenda As DTOAssistenteRenegociacao)
            Dim sql As New StringBuilder
            Dim vendasfin As New VendasFinanciamentoImobiliario
            Try
                'Exclui a data de assinatura de contrato existente na venda
                sql.AppendLine("DELETE FROM VendasFinanciamentoImobiliario")
                sql.AppendLine(String.Format("WHERE Empresa_vfi = {0}", dtoVenda.Empresa))
                ' Doubling single quotes keeps an Obra value that contains an apostrophe inside
                ' the SQL string literal.
                sql.AppendLine(String.Format("AND Obra_vfi = '{0}'", Replace(dtoVenda.Obra, "'", "''")))
                sql.AppendLine(String.Format("AND NumVen_vfi = {0}", dtoVenda.NumeroVenda))
                vendasfin.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                sql.Clear()
                'Insere a nova data de assinatura informada
                If (dtoVenda.CRM.DataAssinaturaContrato <> #12:00:00 AM# AndAlso dtoVenda.CRM.DataAssinaturaContrato <> #12/30/1899#) Or
                     dtoVenda.CRM.ValorFinanciamento > 0 Or dtoVenda.CRM.ValorPreFinanciamento > 0 Then
                    sql.AppendLine("INSERT INTO VendasFinanciamentoImobiliario (Empresa_vfi, Obra_vfi, NumVen_vfi, DataAssinatura_vfi, ValorFinanciado_vfi, ValorPreFinanciamento_vfi) ")
                    sql.AppendLine(String.Format(" VALUES ({0}, '{1}', {2}, ", dtoVenda.Empresa, Replace(dtoVenda.Obra, "'", "''"), dtoVenda.NumeroVenda))
                    ' Applies the same no-date test, so an unset date is stored as NULL and a real
                    ' one as a quoted MM/dd/yyyy literal.
                    sql.AppendLine(String.Format(" {0}, ", IIf(dtoVenda.CRM.DataAssinaturaContrato <> #12:00:00 AM# _
                                                               AndAlso dtoVenda.CRM.DataAssinaturaContrato <> #12/30/1899#,
                                                               "'" & Format(dtoVenda.CRM.DataAssinaturaContrato, "MM/dd/yyyy") & "'", "NULL")))
                    ' The amounts go in as SQL numeric literals. When the current culture prints
                    ' 150000.5 as "150000,5", the comma is replaced to give 150000.5; a value
                    ' whose text has no comma is handed to String.Format unchanged.
                    sql.AppendLine(String.Format(" {0}, ", IIf(InStr(dtoVenda.CRM.ValorFinanciamento.ToString, ",") = 0, dtoVenda.CRM.ValorFinanciamento,
                                                               Replace(dtoVenda.CRM.ValorFinanciamento.ToString, ",", "."))))
                    sql.AppendLine(String.Format(" {0} )", IIf(InStr(dtoVenda.CRM.ValorPreFinanciamento.ToString, ",") = 0, dtoVenda.CRM.ValorPreFinanciamento,
                                                               Replace(dtoVenda.CRM.ValorPreFinanciamento.ToString, ",", "."))))
                    vendasfin.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Rewrites the sale's receivable settings in a single UPDATE matched on Num_VRec,
        ''' Obra_VRec and Empresa_VRec. A key with no matching row makes the statement affect zero
        ''' rows.
        ''' </summary>
        Private Sub AtualizarVendasRecebidas(ByVal dtoVenda As DTOAssistenteRenegociacao)
            Dim sql As New StringBuilder
            Dim repositorioVendasRecebidas As New VendasRecebidas
            Try
                With sql
                    ' Percentages are stored as fractions, and Str always uses a period with a
                    ' leading space for positive numbers. PercentualJurosAtraso 1 therefore
                    ' becomes " .01" under any culture.
                    .Append(" UPDATE VendasRecebidas SET VendasRecebidas.Juros_VRec = " & Str(dtoVenda.Parametros.PercentualJurosAtraso / 100) & ",")
                    .Append(" Multa_VRec = " & Str(dtoVenda.Parametros.Multa / 100) & ",")
                    ' Desconto_VRec and, below, Acrescimo_VRec are increased by dtoVenda.Acrescimo
                    ' rather than set to it, so running this update twice for the same sale adds
                    ' the amount twice.
                    .Append(" Desconto_VRec = Desconto_VRec + " & Str(dtoVenda.Acrescimo) & ",")
                    .Append(" ReajusteAnual_VRec = " & CInt(dtoVenda.Parametros.PossuiReajusteAnual) & ",")
                    .Append(" GerarResiduo_VRec = " & CInt(dtoVenda.Parametros.GerarResiduo) & ",")
                    .Append(" RetroagirIdx_VRec = " & dtoVenda.Parametros.QuantidadeMesesRetroagirCorrecao & ",")
                    ' A default Date writes NULL; any other date is written as a quoted MM/dd/yyyy
                    ' literal, which is the same convention the contract dates and the fire
                    ' insurance due date use.
                    .Append(" DataBaseResiduo_VRec = " & IIf(dtoVenda.DataBaseResiduo = #12:00:00 AM#, "NULL", "'" & Format(dtoVenda.DataBaseResiduo, "MM/dd/yyyy") & "'") & ",")
                    .Append(" JurContrato_VRec = " & CInt(dtoVenda.Parametros.ContinuarCobrandoJurosContratualAoAtrasarParcela) & ",")
                    ' The flag is 1 when the DTO carries at least one indexer plan, and 0 for an
                    ' empty list.
                    .Append(" PlanoIndexador_VRec = " & IIf(dtoVenda.PlanosIndexadores.Count > 0, 1, 0) & ",")
                    ' The mapping is inverted: Adiantamento_VRec is 1 only when
                    ' PossuiCorrecaoProRata is 0.
                    .Append(" Adiantamento_VRec = " & IIf(dtoVenda.Parametros.PossuiCorrecaoProRata = 0, 1, 0) & ",")
                    .Append(" CarenciaAtraso_VRec = " & dtoVenda.Parametros.CarenciaAtraso & ",")
                    .Append(" Acrescimo_VRec = Acrescimo_VRec +" & Str(dtoVenda.Acrescimo) & ",")
                    .Append(" CorrecaoAtr_VRec = " & CInt(dtoVenda.Parametros.PossuiCorrecaoPorAtraso) & ",")
                    .Append(" CorrecaoProRata_VRec = " & CInt(dtoVenda.Parametros.PossuiCorrecaoProRata) & ",")
                    ' A zero code means none and is stored as NULL; the same applies to the
                    ' finalidade code below.
                    .Append(" CodDvg_VRec = " & IIf(dtoVenda.CRM.CodigoDeDivulgacao = 0, "NULL", Trim(dtoVenda.CRM.CodigoDeDivulgacao)) & ",")
                    .Append(" NumFin_VRec = " & IIf(dtoVenda.CRM.CodigoDeFinalidade = 0, "NULL", Trim(dtoVenda.CRM.CodigoDeFinalidade)) & ",")
                    ' AniversarioContr_VRec is reset to 0 on every call, whatever the DTO holds.
                    .Append(" AniversarioContr_VRec = 0 ,")
                    .Append(" CobrarTaxaBol_VRec = " & IIf(dtoVenda.Parametros.CobrarTaxaDeBoleto = 0, 0, 1) & ",")
                    ' Unlike the fire insurance name and policy columns, the two provision
                    ' accounts are always quoted, so an empty value is stored as an empty string
                    ' rather than NULL.
                    .Append(" CapProvisaoCurto_VRec = '" & Replace(dtoVenda.CapProvisaoCurto, "'", "''") & "',")
                    .Append(" ValProvisaoCurto_VRec = " & Str(dtoVenda.Fiscal.ValorProvisaoCurto) & ",")
                    .Append(" CapProvisaoLongo_VRec = '" & Replace(dtoVenda.CapProvisaoLongo, "'", "''") & "',")
                    .Append(" ValProvisaoLongo_VRec = " & Str(dtoVenda.Fiscal.ValorProvisaoLongo) & ",")
                    .Append(" CobrarJurosRecPosChave_Vrec = " & dtoVenda.Parametros.CobrarJurosPosChave & ",")
                    .Append(" AntecipaCorrecao_Vrec = " & CInt(dtoVenda.Parametros.AnteciparCorrecao) & ",")
                    .Append(" CarenciaAtrasoCorrecao_Vrec = " & dtoVenda.Parametros.DiasCarenciaCorrecaoPorAtraso & ",")
                    .Append(" DataIniContrato_VRec = " & IIf(dtoVenda.Cobranca.DataInicioContrato = #12:00:00 AM#, "NULL", "'" & Format(dtoVenda.Cobranca.DataInicioContrato, "MM/dd/yyyy") & "'") & ",")
                    .Append(" DataFimContrato_VRec = " & IIf(dtoVenda.Cobranca.DataFimContrato = #12:00:00 AM#, "NULL", "'" & Format(dtoVenda.Cobranca.DataFimContrato, "MM/dd/yyyy") & "'") & ",")
                    ' An empty name or policy number is stored as NULL instead of an empty string.
                    .Append(" NomeSegIncendio_vRec = " & IIf(dtoVenda.NomeSeguroIncendio <> "", "'" & Replace(dtoVenda.NomeSeguroIncendio, "'", "''") & "'", "NULL") & ",")
                    .Append(" ApoliceSegIncendio_vRec = " & IIf(dtoVenda.ApoliceSeguroIncendio <> "", "'" & Replace(dtoVenda.ApoliceSeguroIncendio, "'", "''") & "'", "NULL") & ",")
                    .Append(" ValSegIncendio_vRec = " & Str(dtoVenda.ValorSeguroIncendio) & ",")
                    .Append(" DataVencSegIncendio_vRec = " & IIf(dtoVenda.DataVencimentoSeguroIncendio = #12:00:00 AM#, "NULL", "'" & Format(dtoVenda.DataVencimentoSeguroIncendio, "MM/dd/yyyy") & "'") & ",")
                    .Append(" MultaFracionada_VRec = " & IIf(dtoVenda.Parametros.CobrarMultaFracionada = 0, 0, 1) & ",")
                    .Append(" AntecipaJurosLinear_VRec = " & IIf(dtoVenda.Parametros.AnteciparJurosLinear = 0, 0, 1) & ",")
                    ' PeriodoDeReajuste becomes NULL only when its string form is empty; otherwise
                    ' it is written unquoted as a number, and PeriodoCobrancaDeJuros,
                    ' TributacaoRET and CodigoServico follow the same rule.
                    .Append(" PeriodoMesReajuste_VRec = " & IIf(CStr(dtoVenda.Parametros.PeriodoDeReajuste) = "", "NULL", dtoVenda.Parametros.PeriodoDeReajuste) & ",")
                    .Append(" HistLanc_VRec = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilVenda) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilVenda), "'", "''") & "'") & ",")
                    .Append(" HistLancRec_VRec = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilParcela) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilParcela), "'", "''") & "'") & ",")
                    ' The comma placement changes here: earlier fragments end with a comma, and
                    ' most later ones start with one. Any edit must keep exactly one comma between
                    ' assignments, or the statement becomes invalid SQL.
                    .Append(" HistLancJurosCorrecao_VRec = " & IIf(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilJurosCorrecao) = "", "NULL", "'" & Replace(Trim(dtoVenda.Fiscal.HistoricoLancamentoContabilJurosCorrecao), "'", "''") & "'") & "")
                    .Append(" , ZerarCorrecaoNegativa_VRec = " & IIf(dtoVenda.Parametros.ZerarCorrecaoNegativa = 0, 0, 1) & "")
                    .Append(" , JuroAtrasoMensal_VRec = " & IIf(dtoVenda.Parametros.CobrarJurosPorAtrasoMensal = 0, 0, 1) & "")
                    .Append(" , CorrecaoCrescente_VRec = " & IIf(dtoVenda.Parametros.CorrecaoCrescente = 0, 0, 1) & ",")
                    .Append(" CorrecaoAtrasoPerson_vrec = " & IIf(dtoVenda.Parametros.CobrarCorrecaoMaisProrataMesRecebimento = 0, 0, 1) & "")
                    .Append(" , SPEDPisCofins_vrec = " & IIf(dtoVenda.Fiscal.EnviarSpedPisCofins = 0, 0, 1) & "")
                    .Append(" , Atividade_vrec = " & dtoVenda.CRM.Atividade & "")
                    .Append(" , ValProvisaoCurtoCessao_VRec = " & Str(dtoVenda.Fiscal.ValorProvisaoCurtoCessao) & "")
                    .Append(" , ValProvisaoLongoCessao_VRec = " & Str(dtoVenda.Fiscal.ValorProvisaoLongoCessao) & "")
                    .Append(" , ContratoCEF_vrec = " & IIf(dtoVenda.CRM.ContratoCaixaEconomicaFederal = String.Empty, "NULL", "'" & Replace(dtoVenda.CRM.ContratoCaixaEconomicaFederal, "'", "''") & "'") & "")
                    .Append(", JurosAnual_vrec = " & dtoVenda.Parametros.CobrarJurosAnual)
                    .Append(", PeriodoMesJuros_vrec = " & IIf(CStr(dtoVenda.Parametros.PeriodoCobrancaDeJuros) = "", "NULL", dtoVenda.Parametros.PeriodoCobrancaDeJuros) & "")
                    .Append(", ValPrestServico_vrec = " & Str(dtoVenda.ValorPrestacaoDeServicos) & "")
                    .Append(", AnteciparCorrecaoProxPer_vrec = " & CInt(dtoVenda.Parametros.AnteciparCorrecaoProximoPeriodo) & "")
                    .Append(", RET_vrec = " & IIf(dtoVenda.Fiscal.TributadoPeloRet, 1, 0) & "")
                    .Append(", NumRet_vrec = " & IIf(CStr(dtoVenda.Fiscal.TributacaoRET) = "", "NULL", dtoVenda.Fiscal.TributacaoRET) & "")
                    .Append(", NumCsf_vrec = " & IIf(CStr(dtoVenda.Fiscal.CodigoServico) = "", "NULL", dtoVenda.Fiscal.CodigoServico))
                    .Append(", UtilizarDescUltimaParc_vrec = " & IIf(dtoVenda.Cobranca.UtilizarDescontoUltimaParcela = 0, 0, 1) & "")

                    ' The WHERE keyword relies on the preceding fragment ending without a comma.
                    .Append(" WHERE  Num_VRec     = " & dtoVenda.NumeroVenda)
                    .Append("    AND Obra_VRec    =" & "'" & Replace(dtoVenda.Obra, "'", "''") & "'")
                    .Append("    AND Empresa_VRec = " & dtoVenda.Empresa)
                    repositorioVendasRecebidas.ExecuteSql(.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                End With
            Catch ex As Exception
                Throw
            End Try
        End Sub

#End Region

    End Class

End Namespace
