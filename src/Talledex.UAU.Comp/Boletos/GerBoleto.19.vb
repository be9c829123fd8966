' Builds, and sometimes runs, SQL for the TaxaBoleto table, and keeps
' ContasReceber.ValorTaxaBol_prc in step with it. Fee rows are addressed either by bank plus
' SeuNum (the boleto key) or by the six-part installment key: empresa, obra, venda, parcela,
' parcela geral and tipo. Most methods return semicolon-terminated SQL text that the caller
' concatenates into a batch. Lookups run at once through Repositorio.TaxaBoleto.ExecuteSql, as
' does AtualizaTaxaBoleto when asked to execute. ExcluirTaxaDoBoleto ties the pieces together: it
' collects attachment deletes, reads the fee total, builds the TaxaBoleto delete and subtracts
' that total from the installment.
Option Strict Off
Option Explicit On

Imports System.Text

Namespace Boletos
Partial Public Class GerBoleto

#Region " TAXABOLETO "

    ''' <summary>
    ''' Finds the TaxaBoleto rows that have attachments and builds one GerAnexo delete statement per
    ''' row. It returns the statements joined, or an empty string when no row matches. Unlike
    ''' ExcluirTaxaBoleto, it uses only one criterion: the boleto key when both banco and seuNumero
    ''' are positive, otherwise the installment key.
    ''' </summary>
    Private Function ExcluirComentariosPendenciasTaxaBoleto(ByVal empresa As Short _
                                                          , ByVal obra As String _
                                                          , ByVal numeroVenda As Integer _
                                                          , ByVal numeroParcela As Integer _
                                                          , ByVal numeroParcelaGeral As Integer _
                                                          , ByVal tipoParcela As String _
                                                          , ByVal banco As Short _
                                                          , ByVal seuNumero As Long) As String
        Try
            Dim taxaBoleto = New Repositorio.TaxaBoleto
            Dim sql As New System.Text.StringBuilder
            Dim objRst As New UAUADODB.Recordset

            sql.Append(" SELECT NumTaxa_Txb, ObraVen_Txb, NumVen_Txb FROM TaxaBoleto ")
            sql.Append(" WHERE  (Anexos_txb <> 0 AND Anexos_txb IS NOT NULL) ")

            ' Both parts of the boleto key must be positive to use it; for example banco 1 with
            ' seuNumero 0 falls through to the installment filter.
            If banco > 0 AndAlso seuNumero > 0 Then
                sql.Append(String.Format("    AND Banco_Txb         = {0}", banco))
                sql.Append(String.Format("    AND SeuNum_Txb        = {0}", seuNumero))
            Else
                sql.Append(String.Format("    AND Empresa_Txb       = {0}", empresa))
                ' Apostrophes in text values are doubled so they stay inside the SQL string
                ' literal; the same escaping is used for every text value in this file.
                sql.Append(String.Format("    AND ObraVen_Txb       ='{0}'", Replace(obra, "'", "''")))
                sql.Append(String.Format("    AND NumVen_Txb        = {0}", numeroVenda))
                sql.Append(String.Format("    AND NumParcPrc_Txb    = {0}", numeroParcela))
                sql.Append(String.Format("    AND NumParcGerPrc_Txb = {0}", numeroParcelaGeral))
                sql.Append(String.Format("    AND TipoPrc_Txb       ='{0}'", Replace(tipoParcela, "'", "''")))
            End If
            sql.Append(";")

            objRst = taxaBoleto.ExecuteSql(sql.ToString)
            ' The builder is emptied here and reused to collect the returned delete statements, so
            ' the SELECT text does not leak into the result.
            sql.Clear()

            With objRst
                If Not .EOF Then
                    Dim anexo As New GerAnexo

                    .MoveFirst()
                    While Not .EOF
                        ' The attachment key is "TAXABOLETO " followed by NumTaxa, obra and venda
                        ' joined with hyphens; for example NumTaxa 5, obra OB1 and venda 12 give
                        ' "TAXABOLETO 5-OB1-12". Each statement is closed with a semicolon and a
                        ' line break.
                        sql.AppendLine(anexo.ExcluirAnexosRetornaSQL("TAXABOLETO " & .Fields("NumTaxa_Txb").Value & "-" & .Fields("ObraVen_Txb").Value & "-" & .Fields("NumVen_Txb").Value, empresa) & ";")
                        .MoveNext()
                    End While
                End If
            End With

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Evaluates the two criteria independently. A complete boleto key and a complete installment
    ''' key each add a DELETE, so both can be emitted. If neither is complete, the result is an
    ''' empty string and nothing is deleted. numeroVenda only has to be non-zero, while the parcela
    ''' numbers must be positive.
    ''' </summary>
    Private Function ExcluirTaxaBoleto(ByVal empresa As Short _
                                     , ByVal obra As String _
                                     , ByVal numeroVenda As Integer _
                                     , ByVal numeroParcela As Integer _
                                     , ByVal numeroParcelaGeral As Integer _
                                     , ByVal tipoParcela As String _
                                     , ByVal banco As Short _
                                     , ByVal seuNumero As Long) As String
        Try
            Dim sql As New System.Text.StringBuilder

            If banco > 0 AndAlso seuNumero > 0 Then
                sql.Append(ExcluirTaxaBoletoPorBoleto(banco, seuNumero))
            End If
            If empresa > 0 AndAlso Not String.IsNullOrEmpty(obra) AndAlso numeroVenda <> 0 AndAlso numeroParcela > 0 AndAlso numeroParcelaGeral > 0 AndAlso Not String.IsNullOrWhiteSpace(tipoParcela) Then
                sql.Append(ExcluirTaxaBoletoPorParcela(empresa, obra, numeroVenda, numeroParcela, numeroParcelaGeral, tipoParcela))
            End If

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every fee row of the boleto, which may be more than one row.
    ''' </summary>
    Private Function ExcluirTaxaBoletoPorBoleto(ByVal banco As Short _
                                              , ByVal seuNumero As Long) As String
        Try
            Dim sql As New System.Text.StringBuilder

            sql.Append(" DELETE FROM TaxaBoleto")
            sql.Append(String.Format(" WHERE  Banco_Txb  = {0}", banco))
            sql.Append(String.Format("    AND SeuNum_Txb = {0}", seuNumero))
            sql.Append(";")

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every fee row of the installment, whichever boleto they belong to.
    ''' </summary>
    Private Function ExcluirTaxaBoletoPorParcela(ByVal empresa As Short _
                                               , ByVal obra As String _
                                               , ByVal numeroVenda As Integer _
                                               , ByVal numeroParcela As Integer _
                                               , ByVal numeroParcelaGeral As Integer _
                                               , ByVal tipoParcela As String) As String
        Try
            Dim sql As New System.Text.StringBuilder

            sql.Append(" DELETE FROM TaxaBoleto")
            sql.Append(String.Format(" WHERE  Empresa_Txb       = {0}", empresa))
            sql.Append(String.Format("    AND ObraVen_Txb       ='{0}'", Replace(obra, "'", "''")))
            sql.Append(String.Format("    AND NumVen_Txb        = {0}", numeroVenda))
            sql.Append(String.Format("    AND TipoPrc_Txb       ='{0}'", Replace(tipoParcela, "'", "''")))
            sql.Append(String.Format("    AND NumParcGerPrc_Txb = {0}", numeroParcelaGeral))
            sql.Append(String.Format("    AND NumParcPrc_Txb    = {0}", numeroParcela))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the summed fee for the given keys. A blank seuNumero becomes 0, which disables the
    ''' boleto criterion; non-numeric text makes Convert.ToInt64 throw. Only the first row of the
    ''' returned recordset is read.
    ''' </summary>
    Public Function BuscaTaxaBoleto(ByVal empresa As Short _
                                  , ByVal obra As String _
                                  , ByVal numVenda As Integer _
                                  , ByVal numParcela As Integer _
                                  , ByVal numParcelaGerada As Integer _
                                  , ByVal tipoParcela As String _
                                  , ByVal banco As Short _
                                  , ByVal seuNumero As String) As Double
        Try
            Dim taxaBoleto = New Repositorio.TaxaBoleto
            Dim objRst As New UAUADODB.Recordset
            Dim longSeuNumero As Long = 0

            If Not String.IsNullOrWhiteSpace(seuNumero) Then
                longSeuNumero = Convert.ToInt64(seuNumero)
            End If

            objRst = taxaBoleto.ExecuteSql(BuscaValorTaxaBoletoRetornaSql(empresa, obra, numVenda, numParcela, numParcelaGerada, tipoParcela, banco, longSeuNumero))

            ' A SUM without GROUP BY yields one row even when nothing matches, and that row holds
            ' NULL. Converting it is left to MetodosGerais.Dbl, so the final 0 covers only a
            ' recordset with no rows.
            If objRst.EOF = False Then
                Return MetodosGerais.Dbl(objRst.Fields("ValTaxa_Txb").Value)
            End If

            Return 0

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds SQL that adds the boleto's current fee total to the fee rows and to the linked
    ''' installments. Each fee row receives the whole total, not its own value: rows of 2.00 and
    ''' 3.00 (total 5.00) become 7.00 and 8.00. It returns an empty string when the total is not
    ''' positive. seuNumero must be numeric text, because Convert.ToInt64 throws on empty or
    ''' non-numeric text.
    ''' </summary>
    Public Function RetornarSQLAtualizarTaxaBoletoReaproveitado(ByVal seuNumero As String _
                                                              , ByVal banco As Short) As String
        Dim sql As New StringBuilder
        Dim valorReaproveitado As Double = 0

        Try
            Dim seuNumeroInt As Long = Convert.ToInt64(seuNumero)

            ' A zero or empty installment key leaves only the boleto criterion active in
            ' BuscaTaxaBoleto.
            valorReaproveitado = BuscaTaxaBoleto(0, String.Empty, 0, 0, 0, String.Empty, banco, seuNumero)

            If valorReaproveitado > 0 Then
                ' Str formats the Double with a period as the decimal separator whatever the
                ' culture, so 3.5 reaches SQL as 3.5 rather than 3,5.
                sql.Append(String.Format("UPDATE TaxaBoleto SET ValTaxa_Txb = ValTaxa_Txb + {0} WHERE SeuNum_Txb = {1} AND Banco_Txb = {2}; ", Str(valorReaproveitado), seuNumeroInt, banco))
                ' ContasReceber is reached through a join on the six installment columns and
                ' filtered by the boleto key. An installment linked to the boleto through several
                ' fee rows may match more than once.
                sql.Append(String.Format(" UPDATE ContasReceber SET ValorTaxaBol_prc = ValorTaxaBol_prc + {0} ", Str(valorReaproveitado)))
                sql.Append(" FROM ContasReceber  ")
                sql.Append("   INNER Join TaxaBoleto  ")
                sql.Append("                ON ContasReceber.NumParc_Prc = TaxaBoleto.NumParcPrc_Txb ")
                sql.Append("               AND ContasReceber.Tipo_Prc = TaxaBoleto.TipoPrc_Txb ")
                sql.Append("               AND ContasReceber.NumParcGer_Prc = TaxaBoleto.NumParcGerPrc_Txb ")
                sql.Append("               AND ContasReceber.Empresa_prc = TaxaBoleto.Empresa_Txb ")
                sql.Append("               AND ContasReceber.Obra_Prc = TaxaBoleto.ObraVen_Txb ")
                sql.Append("               And ContasReceber.NumVend_prc = TaxaBoleto.NumVen_Txb ")
                sql.Append(String.Format(" WHERE SeuNum_Txb = {0} AND Banco_Txb = {1}; ", seuNumeroInt, banco))
            End If

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mirrors ExcluirTaxaBoleto: each complete key adds its own SELECT, so two statements are
    ''' possible, and incomplete keys give an empty string.
    ''' </summary>
    Private Function BuscaValorTaxaBoletoRetornaSql(ByVal empresa As Short _
                                                  , ByVal obra As String _
                                                  , ByVal numVenda As Integer _
                                                  , ByVal numParcela As Integer _
                                                  , ByVal numParcelaGeral As Integer _
                                                  , ByVal tipoParcela As String _
                                                  , ByVal banco As Short _
                                                  , ByVal seuNumero As Long) As String
        Try
            Dim sql As New StringBuilder

            If banco > 0 AndAlso seuNumero > 0 Then
                sql.Append(BuscaValorTaxaBoletoPorBoletoRetornaSql(banco, seuNumero))
            End If
            ' The installment key counts as complete only if empresa, parcela and parcela geral
            ' are positive, venda is non-zero, and obra and tipo are not blank.
            If empresa > 0 AndAlso Not String.IsNullOrEmpty(obra) AndAlso numVenda <> 0 AndAlso numParcela > 0 AndAlso numParcelaGeral > 0 AndAlso Not String.IsNullOrWhiteSpace(tipoParcela) Then
                sql.Append(BuscaValorTaxaBoletoPorParcelaRetornaSql(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela))
            End If

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the fees of all rows of one boleto, aliased back to ValTaxa_Txb so BuscaTaxaBoleto can
    ''' read it by that name.
    ''' </summary>
    Private Function BuscaValorTaxaBoletoPorBoletoRetornaSql(ByVal banco As Short _
                                                          , ByVal seuNumero As Long) As String
        Try
            Dim sql As New StringBuilder

            sql.Append(" SELECT SUM(ValTaxa_Txb) AS ValTaxa_Txb FROM TaxaBoleto ")
            sql.Append(String.Format(" WHERE   Banco_Txb         = {0}", banco))
            sql.Append(String.Format("     AND SeuNum_Txb        = {0}", seuNumero))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the fees of all rows of one installment; the filter columns match those in
    ''' ExcluirTaxaBoletoPorParcela.
    ''' </summary>
    Private Function BuscaValorTaxaBoletoPorParcelaRetornaSql(ByVal empresa As Short _
                                                            , ByVal obra As String _
                                                            , ByVal numVenda As Integer _
                                                            , ByVal numParcela As Integer _
                                                            , ByVal numParcelaGeral As Integer _
                                                            , ByVal tipoParcela As String) As String
        Try
            Dim sql As New StringBuilder

            sql.Append(" SELECT SUM(ValTaxa_Txb) AS ValTaxa_Txb FROM TaxaBoleto ")
            sql.Append(String.Format("  WHERE  Empresa_Txb       = {0}", empresa))
            sql.Append(String.Format("     AND ObraVen_Txb       ='{0}'", Replace(obra, "'", "''")))
            sql.Append(String.Format("     AND NumVen_Txb        = {0}", numVenda))
            sql.Append(String.Format("     AND NumParcPrc_Txb    = {0}", numParcela))
            sql.Append(String.Format("     AND NumParcGerPrc_Txb = {0}", numParcelaGeral))
            sql.Append(String.Format("     AND TipoPrc_Txb       ='{0}'", Replace(tipoParcela, "'", "''")))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the batch that removes a boleto's fee: attachment deletes, TaxaBoleto deletes, then
    ''' the ContasReceber subtraction. The lookups run now, while the deletes are only returned as
    ''' text. So the fee total and the installment lookup still see the rows the batch will remove.
    ''' </summary>
    Public Function ExcluirTaxaDoBoleto(ByVal empresa As Short _
                                      , ByVal obra As String _
                                      , ByVal numVenda As Integer _
                                      , ByVal numParcela As Integer _
                                      , ByVal numParcelaGeral As Integer _
                                      , ByVal tipoParcela As String _
                                      , ByVal banco As Short _
                                      , ByVal seuNumeroBoleto As String) As String
        Try
            Dim sql As New StringBuilder
            Dim longSeuNumeroBoleto As Long = 0

            ' A blank seuNumeroBoleto stays 0, so only the installment key can select rows.
            If Not String.IsNullOrWhiteSpace(seuNumeroBoleto) Then
                longSeuNumeroBoleto = Convert.ToInt64(seuNumeroBoleto)
            End If

            'ELIMINAR O COMENTARIO DA PENDENCIA VINCULADO AO TAXA BOLETO. ENTIDADE: ANEXO
            sql.Append(ExcluirComentariosPendenciasTaxaBoleto(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela, banco, longSeuNumeroBoleto))

            'RETORNAR O VALOR DA TAXA DO BOLETO PARA SUBTRAIR O MESMO NAS CONTAS A RECEBER
            Dim valorTaxa As Double = BuscaTaxaBoleto(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela, banco, CStr(longSeuNumeroBoleto))

            'EXCLUIR A TAXA DO BOLETO. ENTIDADE: TAXABOLETO
            sql.Append(ExcluirTaxaBoleto(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela, banco, longSeuNumeroBoleto))

            'CASO ANTES DE DELETAR O TAXA BOLETO NAO TENHA UMA PARCELA VALIDA. BUSCAR AQUI ANTES DE SUBTRAIR DAS CONTAS A RECEBER
            If empresa = 0 AndAlso String.IsNullOrWhiteSpace(obra) AndAlso numVenda = 0 AndAlso numParcela = 0 AndAlso numParcelaGeral = 0 AndAlso String.IsNullOrWhiteSpace(tipoParcela) AndAlso banco > 0 AndAlso longSeuNumeroBoleto > 0 AndAlso valorTaxa > 0 Then

                'BUSCAR A PARCELA PARA SUBTRAIR O VALOR DA TAXA DO BOLETO NO CONTASRECEBER
                Dim objRst As New UAUADODB.Recordset
                ' This block runs only when the caller gave just the boleto key and a fee was
                ' found. It recovers the installment key from TaxaBoleto so the subtraction can
                ' address ContasReceber.
                Dim taxaBoleto = New Repositorio.TaxaBoleto
                Dim sqlBuscaParcela As New System.Text.StringBuilder

                sqlBuscaParcela.Append(" SELECT Empresa_Txb, ObraVen_Txb, NumVen_Txb, NumParcPrc_Txb, NumParcGerPrc_Txb, TipoPrc_Txb")
                sqlBuscaParcela.Append(" FROM   TaxaBoleto")
                sqlBuscaParcela.Append(String.Format(" WHERE  Banco_Txb  = {0}", banco))
                sqlBuscaParcela.Append(String.Format("    AND SeuNum_Txb = {0}", longSeuNumeroBoleto))
                sqlBuscaParcela.Append(";")

                ' This query runs before the returned DELETE is executed, so the fee row can still
                ' be found.
                objRst = taxaBoleto.ExecuteSql(sqlBuscaParcela.ToString)

                If objRst.EOF = False Then
                    ' Only the first matching row supplies the key. If the boleto's rows span
                    ' several installments, only that one installment is debited with the whole
                    ' total.
                    empresa = CShort(objRst.Fields("Empresa_Txb").Value)
                    obra = CStr(objRst.Fields("ObraVen_Txb").Value)
                    numVenda = CInt(objRst.Fields("NumVen_Txb").Value)
                    numParcela = CInt(objRst.Fields("NumParcPrc_Txb").Value)
                    numParcelaGeral = CInt(objRst.Fields("NumParcGerPrc_Txb").Value)
                    tipoParcela = CStr(objRst.Fields("TipoPrc_Txb").Value)
                End If
            End If

            'SUBTRAIR VALOR DA TAXA VINCULADO AO TAXA BOLETO NAS CONTAS A RECEBER. ENTIDADE: CONTASRECEBER
            sql.Append(SubtrairValorTaxaBoletoContasReceber(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela, valorTaxa))

            ' If no installment key was given or found, the subtraction is still built with the
            ' zero or empty values; when the fee total is 0, it is omitted.
            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Recomputes ValorTaxaBol_prc from scratch as the sum of the installment's fee rows, so
    ''' repeated runs give the same result, unlike the add and subtract methods. For example, rows
    ''' of 2.00 and 1.50 set it to 3.50. The LEFT JOIN with ISNULL sets it to 0 when no fee row
    ''' exists.
    ''' </summary>
    Public Function AtualizarValorTaxaBoletoContasReceber(ByVal empresa As Integer _
                                                        , ByVal obra As String _
                                                        , ByVal numVenda As Integer _
                                                        , ByVal numParcela As Integer _
                                                        , ByVal numParcelaGeral As Integer _
                                                        , ByVal tipoParcela As String) As String
        Try
            Dim sql As New StringBuilder

            sql.Append(" UPDATE ContasReceber")
            sql.Append(" SET ValorTaxaBol_prc = ISNULL(TaxaBoleto.ValTaxa_Txb, 0)")
            sql.Append(" FROM ContasReceber")
            ' Grouping by the six key columns gives one summed row per installment, so the join
            ' cannot duplicate a ContasReceber row.
            sql.Append(" LEFT JOIN (SELECT TaxaBoleto.Empresa_Txb, TaxaBoleto.ObraVen_Txb, TaxaBoleto.NumVen_Txb")
            sql.Append("                 , TaxaBoleto.TipoPrc_Txb, TaxaBoleto.NumParcPrc_Txb")
            sql.Append("                 , TaxaBoleto.NumParcGerPrc_Txb, SUM(ValTaxa_Txb) AS ValTaxa_Txb")
            sql.Append("            FROM TaxaBoleto")
            sql.Append("            GROUP BY TaxaBoleto.Empresa_Txb, TaxaBoleto.ObraVen_Txb, TaxaBoleto.NumVen_Txb")
            sql.Append("                   , TaxaBoleto.TipoPrc_Txb, TaxaBoleto.NumParcPrc_Txb")
            sql.Append("                   , TaxaBoleto.NumParcGerPrc_Txb")
            sql.Append("           ) TaxaBoleto")
            sql.Append("    ON  ContasReceber.Empresa_prc    = TaxaBoleto.Empresa_Txb")
            sql.Append("    AND ContasReceber.Obra_Prc       = TaxaBoleto.ObraVen_Txb")
            sql.Append("    AND ContasReceber.NumVend_prc    = TaxaBoleto.NumVen_Txb")
            sql.Append("    AND ContasReceber.NumParc_Prc    = TaxaBoleto.NumParcPrc_Txb")
            sql.Append("    AND ContasReceber.NumParcGer_Prc = TaxaBoleto.NumParcGerPrc_Txb")
            sql.Append("    AND ContasReceber.Tipo_Prc       = TaxaBoleto.TipoPrc_Txb")

            sql.Append(MontarWhereChaveContasReceber(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a relative decrement of the installment's fee column. Zero returns an empty string so
    ''' no empty UPDATE enters the batch. A negative value is not rejected; Str gives it a leading
    ''' minus, and the statement then adds.
    ''' </summary>
    Public Function SubtrairValorTaxaBoletoContasReceber(ByVal empresa As Integer _
                                                       , ByVal obra As String _
                                                       , ByVal numVenda As Integer _
                                                       , ByVal numParcela As Integer _
                                                       , ByVal numParcelaGeral As Integer _
                                                       , ByVal tipoParcela As String _
                                                       , ByVal valor As Double) As String
        Try
            If valor = 0 Then
                Return String.Empty
            End If

            Dim sql As New StringBuilder

            sql.Append(String.Format(" UPDATE ContasReceber SET ValorTaxaBol_prc = ValorTaxaBol_prc - {0}", Str(valor)))

            sql.Append(MontarWhereChaveContasReceber(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Relative increment with no zero guard: an UPDATE is always emitted, even for 0.
    ''' </summary>
    Public Function SomarValorTaxaBoletoContasReceber(ByVal empresa As Integer _
                                                     , ByVal obra As String _
                                                     , ByVal numVenda As Integer _
                                                     , ByVal numParcela As Integer _
                                                     , ByVal numParcelaGeral As Integer _
                                                     , ByVal tipoParcela As String _
                                                     , ByVal valor As Double) As String
        Try
            Dim sql As New StringBuilder

            sql.Append(String.Format(" UPDATE ContasReceber SET ValorTaxaBol_prc = ValorTaxaBol_prc + {0}", Str(valor)))

            sql.Append(MontarWhereChaveContasReceber(empresa, obra, numVenda, numParcela, numParcelaGeral, tipoParcela))
            sql.Append(";")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The WHERE clause requires an exact match on all six installment columns. Values are used as
    ''' given with no validation, so zeros and empty strings become literal filters.
    ''' </summary>
    Private Function MontarWhereChaveContasReceber(ByVal empresa As Integer _
                                                 , ByVal obra As String _
                                                 , ByVal numVenda As Integer _
                                                 , ByVal numParcela As Integer _
                                                 , ByVal numParcelaGeral As Integer _
                                                 , ByVal tipoParcela As String) As String
        Dim sql As New System.Text.StringBuilder

        sql.Append(String.Format(" WHERE  ContasReceber.Empresa_prc    = {0}", empresa))
        sql.Append(String.Format("    AND ContasReceber.Obra_Prc       ='{0}'", Replace(obra, "'", "''")))
        sql.Append(String.Format("    AND ContasReceber.NumVend_prc    = {0}", numVenda))
        sql.Append(String.Format("    AND ContasReceber.NumParc_Prc    = {0}", numParcela))
        sql.Append(String.Format("    AND ContasReceber.NumParcGer_Prc = {0}", numParcelaGeral))
        sql.Append(String.Format("    And ContasReceber.Tipo_Prc       ='{0}'", Replace(tipoParcela, "'", "''")))

        Return sql.ToString
    End Function

    ''' <summary>
    ''' Moves fee rows from one installment to another by rewriting tipo, parcela geral and parcela;
    ''' empresa, obra and venda keep their original values. With numTaxa above 0 only that fee row
    ''' moves; otherwise all rows of the original installment move.
    ''' </summary>
    Public Function AtualizaTaxaBoleto(ByVal obraOrig As String _
                                     , ByVal numVendOrig As Double _
                                     , ByVal tipoParOrig As String _
                                     , ByVal numParcGerPrcOrig As Integer _
                                     , ByVal numParcPrcOrig As Integer _
                                     , ByVal tipoPrcNova As String _
                                     , ByVal numParcGerPrcNova As Integer _
                                     , ByVal numParcPrcNova As Integer _
                                     , ByVal empVenda As Short _
                                     , ByVal numTaxa As Integer _
                                     , ByVal executar As Boolean) As String
        Try
            Dim sql As New StringBuilder
            Dim taxaBoleto = New Repositorio.TaxaBoleto
            Dim objRst As New UAUADODB.Recordset

            sql.Append(" UPDATE TaxaBoleto SET ")
            sql.Append(String.Format("   TipoPrc_Txb       ='{0}'", Replace(tipoPrcNova, "'", "''")))
            sql.Append(String.Format(" , NumParcGerPrc_Txb = {0}", numParcGerPrcNova))
            sql.Append(String.Format(" , NumParcPrc_Txb    = {0}", numParcPrcNova))
            sql.Append(String.Format(" WHERE  Empresa_Txb       = {0}", empVenda))
            sql.Append(String.Format("    AND ObraVen_Txb       ='{0}'", Replace(obraOrig, "'", "''")))
            sql.Append(String.Format("    AND NumVen_Txb        = {0}", numVendOrig))
            sql.Append(String.Format("    AND NumParcPrc_Txb    = {0}", numParcPrcOrig))
            sql.Append(String.Format("    AND NumParcGerPrc_Txb = {0}", numParcGerPrcOrig))
            sql.Append(String.Format("    AND TipoPrc_Txb       ='{0}'", Replace(tipoParOrig, "'", "''")))
            ' Leaving out the NumTaxa filter when numTaxa is 0 or negative widens the update to
            ' every fee row of the installment.
            If numTaxa > 0 Then
                sql.Append(String.Format("    AND NumTaxa_Txb       = {0} ", numTaxa))
            End If
            sql.Append(";")

            ' When executar is True, the update runs at once and an empty string is returned, so a
            ' caller that appends the result adds nothing. When it is False, the SQL is returned
            ' for batching and the repository is not used.
            If executar Then
                taxaBoleto.ExecuteSql(sql.ToString)
                Return String.Empty
            End If

            Return sql.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
