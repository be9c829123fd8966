' Rebuilds the installment log of a sales proposal from its current installments.
' CorrigeLogParcelas reads the installments grouped by their shared terms and deletes the
' proposal's PropostaLogParc rows. For each group it inserts one log row, numbered by a counter
' that starts at 1. It then writes that same number back into GrupoParc_ppar of every
' PropostaParcela row that has the group's terms. A final pass reads the count for each group and
' passes it to AtualizaPropostaLogParcPorChave, and TextoLiteralSql escapes the text placed
' between quotes in the generated SQL.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

#Region "Métodos Antigos"

    Public Sub CorrigeLogParcelas(proposta As Integer)
        Dim rsParam As New UAUADODB.Recordset
        Dim rsParc As New UAUADODB.Recordset
        Dim GrupoParc As Long
        Dim propostaParcela As New PropostaParcela
        Dim propostaLogParc As New PropostaLogParc
        Dim SqlText As New StringBuilder
        Try
            rsParc = BuscarParcelasPropostaLogParcAgrup(proposta) '---Busca Parcelas da Proposta em PropostaParcela ATUALIZADAS
            ExcluirPropostaLogParcPorNumProposta(proposta, False) '---Deleta todas as parcelas em PropostaLogParc (Normal)
            ' Group numbers restart at 1 on every call: the first group read becomes NumParam_plp
            ' 1 and GrupoParc_ppar 1, the second becomes 2, and so on, so the log rows and the
            ' installments share one numbering.
            GrupoParc = 1
            While Not rsParc.EOF
                SqlText.Clear()
                SqlText.Append(" INSERT INTO PropostaLogParc ( ")
                SqlText.Append(" NumProp_plp, NumParam_plp, TipoPar_plp, NumParc_plp, Valor_plp, PorcJuros_plp, CodTv_plp, IdxReaj_plp, Amort_plp, ")
                SqlText.Append(" BeginEnd_plp, DataParc_plp, DataJuros_plp, DataReaj_plp, DtJurosComJuros_plp, GrupoIdx_plp, TipoValor_plp, DataSegJuros_plp, ")
                SqlText.Append(" PorcSegJuros_plp, CarenciaAtraso_plp, CarenciaAtrasoCorrecao_plp, CobrarJurosProRata_plp, CobrarJurosProRataPrimeiroMes_plp, ")
                SqlText.Append(" Competencia_plp) VALUES (")
                SqlText.Append(rsParc.Fields("NumProp_ppar").Value & ", ")
                SqlText.Append(GrupoParc.ToString & ", ")
                SqlText.Append("'" & TextoLiteralSql(rsParc.Fields("Tipo_ppar").Value) & "', ")
                SqlText.Append(rsParc.Fields("QtdeParc").Value & ", ")
                ' Decimals are turned into text in the current culture, and any comma becomes a
                ' dot so SQL reads it as a decimal point, e.g. 1500,75 becomes 1500.75.
                SqlText.Append(rsParc.Fields("Valor_ppar").Value.ToString.Replace(",", ".") & ", ")
                SqlText.Append(rsParc.Fields("JurosParc_ppar").Value.ToString.Replace(",", ".") & ", ")
                SqlText.Append("'" & TextoLiteralSql(rsParc.Fields("CodTv_ppar").Value) & "', ")
                SqlText.Append("'" & TextoLiteralSql(rsParc.Fields("CodIdx_ppar").Value.ToString.Replace(",", ".")) & "', ")
                SqlText.Append(rsParc.Fields("AmortParc_ppar").Value & ", ")
                SqlText.Append(rsParc.Fields("BeginEndParc_ppar").Value & ", ")
                SqlText.Append(FormatarDataBD(rsParc.Fields("DataParc_ppar").Value, False) & ", ")
                SqlText.Append(FormatarDataBD(rsParc.Fields("DataJurParc_ppar").Value, False) & ", ")
                SqlText.Append(FormatarDataBD(rsParc.Fields("DataIdxParc_ppar").Value, False) & ", ")
                ' IIf turns the boolean flag into the literal 1 or 0.
                SqlText.Append(IIf(rsParc.Fields("DtJurosComJuros_ppar").Value, 1, 0) & ", ")
                SqlText.Append(rsParc.Fields("GrupoIdx_ppar").Value & ", ")
                SqlText.Append("" & "0" & ", ")
                ' Appending an empty string turns DBNull into "", so a missing date writes the SQL
                ' keyword NULL instead of a formatted date.
                If String.IsNullOrEmpty(rsParc.Fields("DataSegJuros_ppar").Value & "") Then
                    SqlText.Append(" NULL, ")
                Else
                    SqlText.Append("'" & Format(rsParc.Fields("DataSegJuros_ppar").Value, "MM/dd/yyyy") & "', ")
                End If
                If String.IsNullOrEmpty(rsParc.Fields("PorcSegJuros_ppar").Value & "") Then
                    SqlText.Append(" NULL, ")
                Else
                    SqlText.Append(rsParc.Fields("PorcSegJuros_ppar").Value.ToString.Replace(",", ".") & ", ")
                End If
                ' A DBNull value is written as the NULL keyword, and any other value is written
                ' unquoted as a number.
                SqlText.Append(If(IsDBNull(rsParc.Fields("CarenciaAtraso_ppar").Value), "NULL", rsParc.Fields("CarenciaAtraso_ppar").Value) & ", ")
                SqlText.Append(If(IsDBNull(rsParc.Fields("CarenciaAtrasoCorrecao_ppar").Value), "NULL", rsParc.Fields("CarenciaAtrasoCorrecao_ppar").Value) & ", ")
                SqlText.Append(rsParc.Fields("CobrarJurosProRata_ppar").Value & ", ")
                SqlText.Append(IIf(rsParc.Fields("CobrarJurosProRataPrimeiroMes_ppar").Value, 1, 0) & ", ")
                SqlText.Append("2) ")
                propostaLogParc.ExecuteSql(SqlText.ToString)
                SqlText.Clear()
                ' The new group number goes to every installment row whose old group and all of
                ' whose terms equal this grouped row, which ties those installments to the log row
                ' just inserted.
                SqlText.Append("UPDATE PropostaParcela SET " & "GrupoParc_ppar = " & GrupoParc)
                SqlText.Append(" WHERE NumProp_ppar                     =  " & rsParc.Fields("NumProp_ppar").Value)
                SqlText.Append("   AND GrupoParc_ppar                   =  " & rsParc.Fields("GrupoParc_ppar").Value)
                SqlText.Append("   AND Tipo_ppar                        = '" & TextoLiteralSql(rsParc.Fields("Tipo_ppar").Value) & "'")
                SqlText.Append("   AND JurosParc_ppar                   =  " & rsParc.Fields("JurosParc_ppar").Value.ToString.Replace(",", "."))
                SqlText.Append("   AND CodTv_ppar                       = '" & TextoLiteralSql(rsParc.Fields("CodTv_ppar").Value) & "'")
                SqlText.Append("   AND CodIdx_ppar                      = '" & TextoLiteralSql(rsParc.Fields("CodIdx_ppar").Value) & "'")
                SqlText.Append("   AND AmortParc_ppar                   =  " & rsParc.Fields("AmortParc_ppar").Value)
                SqlText.Append("   AND BeginEndParc_ppar                =  " & rsParc.Fields("BeginEndParc_ppar").Value)
                SqlText.Append("   AND DataParc_ppar                    = " & FormatarDataBD(rsParc.Fields("DataParc_ppar").Value, False))
                SqlText.Append("   AND DataJurParc_ppar                 = " & FormatarDataBD(rsParc.Fields("DataJurParc_ppar").Value, False))
                SqlText.Append("   AND DataIdxParc_ppar                 = " & FormatarDataBD(rsParc.Fields("DataIdxParc_ppar").Value, False))
                SqlText.Append("   AND DtJurosComJuros_ppar             = '" & IIf(rsParc.Fields("DtJurosComJuros_ppar").Value, 1, 0) & "'")
                SqlText.Append("   AND Valor_ppar                       =  " & rsParc.Fields("Valor_ppar").Value.ToString.Replace(",", "."))
                ' Columns that can be null are compared with IS NULL, because an equality test
                ' against NULL never matches in SQL and those rows would not be renumbered.
                If String.IsNullOrEmpty(rsParc.Fields("DataSegJuros_ppar").Value & "") Then
                    SqlText.Append("   AND DataSegJuros_ppar IS NULL ")
                Else
                    SqlText.Append("   AND DataSegJuros_ppar = " & FormatarDataBD(rsParc.Fields("DataSegJuros_ppar").Value, False))
                End If
                If String.IsNullOrEmpty(rsParc.Fields("PorcSegJuros_ppar").Value & "") Then
                    SqlText.Append("   AND PorcSegJuros_ppar IS NULL   ")
                Else
                    SqlText.Append("   AND PorcSegJuros_ppar = " & rsParc.Fields("PorcSegJuros_ppar").Value.ToString.Replace(",", ".") & " ")
                End If
                SqlText.Append("   AND CarenciaAtraso_ppar                " & If(IsDBNull(rsParc.Fields("CarenciaAtraso_ppar").Value), "IS NULL", "= " & rsParc.Fields("CarenciaAtraso_ppar").Value))
                SqlText.Append("   AND CarenciaAtrasoCorrecao_ppar        " & If(IsDBNull(rsParc.Fields("CarenciaAtrasoCorrecao_ppar").Value), "IS NULL", "= " & rsParc.Fields("CarenciaAtrasoCorrecao_ppar").Value))
                SqlText.Append("   AND CobrarJurosProRata_ppar            = " & rsParc.Fields("CobrarJurosProRata_ppar").Value)
                SqlText.Append("   AND CobrarJurosProRataPrimeiroMes_ppar = " & IIf(rsParc.Fields("CobrarJurosProRataPrimeiroMes_ppar").Value, 1, 0))
                propostaParcela.ExecuteSql(SqlText.ToString)
                GrupoParc = GrupoParc + 1
                rsParc.MoveNext()
            End While
            ' This runs only after every group has been renumbered, so the installment rows
            ' already carry the new group numbers. Each count is then passed, with its proposal
            ' and group, to AtualizaPropostaLogParcPorChave.
            rsParam = BuscaQtdParc(proposta) '---Quantidade de Parcelas da Proposta
            While Not rsParam.EOF
                AtualizaPropostaLogParcPorChave(rsParam.Fields("NumProp_ppar").Value, rsParam.Fields("GrupoParc_ppar").Value, rsParam.Fields("QtdeParc").Value) '---Atualiza cada parcela com a quantidade
                rsParam.MoveNext()
            End While
            rsParc = Nothing
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. d'agua
    ''' becomes d''agua. Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Shared Function TextoLiteralSql(valor As Object) As String
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

#End Region

End Class
