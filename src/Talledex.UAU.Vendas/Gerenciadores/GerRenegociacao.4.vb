' Builds plain-text notes that record a sale's renegotiation. One function turns the original
' installment parameters of a sale into a tab-separated table: a heading, a title row, a dash row
' and then one row per record, with each value padded or cut to its title's width. The other reads
' the sale's insurance rows from VendasSeguro before and after AtualizarSeguros runs and writes
' both states. It adds an observation when an installment due date was changed by hand. Both
' functions rethrow any exception.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Interfaces
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.Extensoes

Namespace Gerenciadores
Partial Public Class GerRenegociacao

    ''' <summary>
    ''' Rows come from BuscaParamAntigo. If it returns no rows, the result holds only the heading,
    ''' the title row and the dash row.
    ''' </summary>
    Public Function MontarComentarioAntigoDaParcela(empresa As Short, obra As String, numVenda As Integer) As String

        Dim produtosAntigos As UAUADODB.Recordset
        Dim rec As New Recordset
        Dim sTitulos As String, iTituloAtual As Integer
        Dim colTitulos() As String
        Dim sLinha As String, iColLar As Integer, sDashes As String
        Dim iColunas As Integer

        Dim sCometariosAntigoParcela As New System.Text.StringBuilder

        Dim lDash = New System.Text.StringBuilder

        sCometariosAntigoParcela.Append(vbCrLf & "*** Parâmetros Originais da(s) Parcela(s) ***" & vbCrLf)

        Dim gerVen As New Talledex.UAU.Comp.GerVenda
        Try
            produtosAntigos = gerVen.BuscaParamAntigo(empresa, obra, numVenda)

            colTitulos = New String() {
            "Tipo", "Parc", "Valor    ", "Tx 1ª juros",
            "Freq. ", "Índice", "Amort.", "Dt Parc.  ",
            "Dt 1ª juros. ", "Dt Reaj.  ",
            "Juros no mês/dia da data de juros",
            "Dt 2ª juros", "Tx 2ª juros",
            "Dias de carência multa/juros", "Dias de carência corr. atraso",
            "Cobrar juros pró-rata", "Cobrar juros pró-rata 1º mês"
            }

            lDash.Clear()
            ' UBound gives the last index, so with 17 titles this is 16 and the loop covers
            ' indexes 0 to 16.
            iColunas = UBound(colTitulos)
            For iColLar = 0 To iColunas

                ' Each title's length, trailing spaces included, sets its column width. For
                ' example, "Valor    " has 9 characters, so it gets 9 dashes.
                lDash.Append(StrDup(Len(colTitulos(iColLar)), "-") & vbTab)
                sCometariosAntigoParcela.Append(colTitulos(iColLar) & vbTab)
            Next

            sCometariosAntigoParcela.Append(vbCrLf & lDash.ToString & vbCrLf)

            ' An empty recordset returns here, so the result has no closing blank line.
            If produtosAntigos.EOF Then Return sCometariosAntigoParcela.ToString

            While Not produtosAntigos.EOF

                ' Choose is 1-based, so the counter runs from 1 to 17 and the matching title is at
                ' iTituloAtual - 1. The order of the Choose arguments must match colTitulos
                ' exactly.
                For iTituloAtual = 1 To UBound(colTitulos) + 1
                    lDash.Clear()
                    ' lDash is reused here only as a run of spaces whose length equals the current
                    ' title width.
                    lDash.Append(Space(Len(colTitulos(iTituloAtual - 1))))

                    ' Choose evaluates all 17 arguments on every pass, so every field is read for
                    ' each column. The two second-interest fields are joined with "" to make them
                    ' strings. The two pro-rata flags become "1 - Sim" or "0 - Não".
                    sLinha = Choose(iTituloAtual, produtosAntigos.Fields("Tipo_vlp").Value,
                                                  produtosAntigos.Fields("NumParc_vlp").Value,
                                                  produtosAntigos.Fields("Valor_vlp").Value,
                                                  produtosAntigos.Fields("Juros_vlp").Value,
                                                  produtosAntigos.Fields("Como_vlp").Value,
                                                  produtosAntigos.Fields("IdxReaj_vlp").Value,
                                                  produtosAntigos.Fields("Amort_vlp").Value,
                                                  produtosAntigos.Fields("DtParc_vlp").Value,
                                                  produtosAntigos.Fields("DtJuros_vlp").Value,
                                                  produtosAntigos.Fields("DtReaj_vlp").Value,
                                                  produtosAntigos.Fields("DtJurosComJuros_vlp").Value,
                                                  produtosAntigos.Fields("DataSegJuros_vlp").Value & "",
                                                  produtosAntigos.Fields("PorcSegJuros_vlp").Value & "",
                                                  produtosAntigos.Fields("CarenciaAtraso_vlp").Value,
                                                  produtosAntigos.Fields("CarenciaAtrasoCorrecao_vlp").Value,
                                                  IIf(produtosAntigos.Fields("CobrarJurosProRata_vlp").Value, "1 - Sim", "0 - Não"),
                                                  IIf(produtosAntigos.Fields("CobrarJurosProRataPrimeiroMes_vlp").Value, "1 - Sim", "0 - Não"))
                    ' LSet pads with spaces or truncates to the title width. For example, "12"
                    ' under "Parc" becomes "12  ", and a 12-character value under "Valor    " is
                    ' cut to 9 characters.
                    sLinha = LSet(sLinha, lDash.Length)

                    sCometariosAntigoParcela.Append(sLinha & vbTab)
                Next

                sCometariosAntigoParcela.Append(vbCrLf)

                ' Without this MoveNext the While loop would never reach EOF.
                produtosAntigos.MoveNext()
            End While

            sCometariosAntigoParcela.Append(vbCrLf)

            Return sCometariosAntigoParcela.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Call order matters. The first query runs before AtualizarSeguros and captures the original
    ''' insurance. The second query runs after it and captures the new values. The result may be an
    ''' empty string if there are no insurance rows and no manual date change.
    ''' </summary>
    Private Function MontarComentarioSeguro(dto As DTOAssistenteRenegociacao) As String

        Dim sComentarioSeguro As New System.Text.StringBuilder
        Dim r As New StringBuilder


        Dim venda As New ObjetosDeNegocio.Venda.Venda
        Dim gerVen As New Comp.GerVenda

        Dim rec As New UAUADODB.Recordset

        Dim obras As New Repositorio.Obras
        Dim pessoas As New Repositorio.Pessoas
        Dim sSql As String

        Dim segurosOriginais As UAUADODB.Recordset

        Dim vendasSeguro = New VendasSeguro

        Try

            ' Obra has its single quotes doubled. Empresa and NumeroVenda are concatenated
            ' directly into the SQL text.
            sSql = "SELECT Tipo_vseg, CAST(PorTaxa_vseg AS VARCHAR(1)) AS PorTaxa_vseg, Valor_vseg, Cap_vseg " & vbCrLf &
                   "FROM VendasSeguro " & vbCrLf &
                   "WHERE Empresa_vseg = " & dto.Empresa & vbCrLf &
                   "   AND Obra_vseg = '" & Replace(dto.Obra, "'", "''") & "'" & vbCrLf &
                   "   AND NumVend_vseg = " & dto.NumeroVenda

            segurosOriginais = vendasSeguro.LoadSqlRecordset(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)


            ' The original-insurance section is written only when rows exist.
            If segurosOriginais.EOF = False Then
                r.Append("*** Parâmetros originais do(s) Seguro(s) ***" & vbCrLf)
                r.Append(RetornaComentarioSeguro(segurosOriginais))
            End If

            AtualizarSeguros(dto)

            sSql = "SELECT Tipo_vseg, CAST(PorTaxa_vseg AS VARCHAR(1)) AS PorTaxa_vseg, Valor_vseg, Cap_vseg " & vbCrLf &
                   "FROM VendasSeguro " & vbCrLf &
                   "WHERE Empresa_vseg = " & dto.Empresa & vbCrLf &
                   "   AND Obra_vseg = '" & Replace(dto.Obra, "'", "''") & "'" & vbCrLf &
                   "   AND NumVend_vseg = " & dto.NumeroVenda

            ' The same SQL is run again after the update. The variable is reused, so it now holds
            ' the new rows.
            segurosOriginais = vendasSeguro.LoadSqlRecordset(sSql, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If segurosOriginais.EOF = False Then
                r.Append(vbCrLf & "*** Novos parâmetros do(s) Seguro(s) ***" & vbCrLf)
                r.Append(RetornaComentarioSeguro(segurosOriginais))
            End If

            ' This observation is added whether or not any insurance rows were found.
            If dto.AlterouDataVencimentoParcela = True Then
                r.Append(vbCrLf & "*** Observações ***" & vbCrLf)
                r.Append("Foi alterado manualmente a data de vencimento de alguma parcela gerada na renegociação de contrato." & vbCrLf)
            End If

            Return r.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
