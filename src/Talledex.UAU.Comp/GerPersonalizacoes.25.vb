' Writes edited product-unit personalization data back to the UnidadePer table and checks
' ideal-fraction totals. UpdatePersonalizacoes walks the recordset of edited rows and pairs each
' row with its stored copy in listaPerAux. For each allowed column it compares the stored value
' (ObterValorAtualDoCampo) with the new one (ObterValorNovo), with both normalized to dot-decimal
' text. Only columns that differ become SET clauses; the UPDATE statements for all rows are joined
' and run in one call. A change note per NumPer, labeled through ConsultarDescricaoCampos, is
' returned in dicComentario, and ValidarFracaoIdeal separately keeps a product's summed ideal
' fractions at or below 100.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Reflection

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' Metódo responsável por alterar os dados da Personalização do Produto Usado na web e WCF
    ''' </summary>
    ''' <param name="rsPersonalizacoes"></param>
    ''' <param name="dicComentario"></param>
    Public Sub UpdatePersonalizacoes(ByVal rsPersonalizacoes As Recordset, ByVal listaPerAux As List(Of UnidadePerInfo),
                                     ByVal listaPer As List(Of UnidadePerInfo), ByVal camposAtualizaveis As List(Of String),
                                     ByRef dicComentario As Dictionary(Of Integer, String))


        ' Accumulates the UPDATE statements for every row and is never cleared in the loop, so the
        ' final text holds one statement per recordset row, each ending in a semicolon.
        Dim strSqlUpdate As New StringBuilder
        Dim itemListaPerAux As New UnidadePerInfo()
        Dim meuComplemento As String
        Dim dicCamposPersonalizacao As New Dictionary(Of String, String)


        'Valores que precisam ter o tratamento de data.
        Dim strData As New DateTime
        Dim dataend As New DateTime
        Dim objUnidade = New UnidadePer


        Try

            ' Fixed candidate columns in the order their SET clauses are emitted; a column is
            ' processed only when camposAtualizaveis also lists it.
            Dim listaCamposInserirQuotes As Generic.List(Of String)

            ' Maps a column code to the label shown in the change notes, for example
            ' FracaoIdeal_unid to "Fração Ideal | FracaoIdeal_unid".
            dicCamposPersonalizacao = ConsultarDescricaoCampos(rsPersonalizacoes)
            'ao chamar esse método, se o campo for vem como data no retorno, verificar o item abaixo.
            listaCamposInserirQuotes = New List(Of String) From {"NumObe_unid", "FracaoIdeal_unid", "FracaoIdealDecimal_unid", "Identificador_unid", "Qtde_unid", "Codigo_Unid",
        "PorcentPr_Unid", "NumCategStatus_unid", "CodTipProd_unid", "PorcentComissao_unid", "DataReconhecimentoReceitaMapa_unid",
        "DataEntregaChaves_unid",
        "C1_unid", "C2_unid", "C3_unid", "C4_unid", "C5_unid", "C6_unid", "C7_unid", "C8_unid", "C9_unid", "C10_unid",
        "C11_unid", "C12_unid", "C13_unid", "C14_unid", "C15_unid", "C16_unid", "C17_unid", "C18_unid", "C19_unid", "C20_unid",
        "C21_unid", "C22_unid", "C23_unid", "C24_unid", "C25_unid", "C26_unid", "C27_unid", "C28_unid", "C29_unid", "C30_unid",
        "C31_unid", "C32_unid", "C33_unid", "C34_unid", "C35_unid", "C36_unid", "C37_unid", "C38_unid", "C39_unid", "C40_unid",
        "C41_unid", "C42_unid", "C43_unid", "C44_unid", "C45_unid"}

            ' Rewinds only when the recordset has at least one row; an empty recordset skips the
            ' loop entirely.
            If Not (rsPersonalizacoes.BOF And rsPersonalizacoes.EOF) Then
                rsPersonalizacoes.MoveFirst()
            End If

            While Not rsPersonalizacoes.EOF()
                ' The note is rebuilt for each row and lists one line per changed column.
                meuComplemento = ""

                ' The stored copy is matched on NumPer, Obra, Prod and Empresa; FirstOrDefault
                ' takes the first match, or Nothing when there is no stored copy.
                itemListaPerAux = listaPerAux.Where(Function(p) p.NumPer_unid = rsPersonalizacoes.Fields.Item("NumPer_Unid").Value AndAlso
                                      p.Obra_unid = rsPersonalizacoes.Fields.Item("Obra_Unid").Value AndAlso
                                      p.Prod_unid = rsPersonalizacoes.Fields.Item("Prod_Unid").Value AndAlso
                                      p.Empresa_unid = rsPersonalizacoes.Fields.Item("Empresa_unid").Value).FirstOrDefault


                strSqlUpdate.Append(" UPDATE UnidadePer SET ")
                ' Assigning Empresa_unid to its own value gives the SET list a first item, so
                ' every later clause can start with a comma and the statement stays valid when no
                ' column changed.
                strSqlUpdate.AppendLine(String.Format("     Empresa_unid = {0}", CLng(rsPersonalizacoes.Fields("Empresa_unid").Value)))


                For Each strCampo In listaCamposInserirQuotes
                    ' A column left out of camposAtualizaveis is never written, even when its
                    ' value differs.
                    If camposAtualizaveis.Any(Function(p) p = strCampo) Then '>>Inserindo apenas os campos permitidos para alterar.


                        Dim vlrAtualCampo = Me.ObterValorAtualDoCampo(strCampo, itemListaPerAux)
                        Dim vlrNovoCampo = Me.ObterValorNovo(strCampo, rsPersonalizacoes, listaPer)

                        Dim strNomeCampo As String = strCampo
                        ' Columns without a label fall back to their raw code in the note.
                        If dicCamposPersonalizacao.ContainsKey(strCampo) Then
                            strNomeCampo = dicCamposPersonalizacao(strCampo)
                        End If
                        ' Both sides empty means no change, so no SET clause and no note line are
                        ' produced.
                        If (IsDBNull(vlrAtualCampo) And String.IsNullOrEmpty(vlrNovoCampo)) Then
                            Continue For
                        End If

                        ' Commas and dots are treated as the same separator, so a stored "0,25"
                        ' and a new "0.25" both become "0.25" and the column is skipped.
                        If Replace(CStr(vlrAtualCampo), ",", ".") = Replace(vlrNovoCampo, ",", ".") Then
                            Continue For
                        End If


                        If Not String.IsNullOrEmpty(vlrNovoCampo) Then

                            ' The two date columns are parsed, not written as text, so the
                            ' database receives a date literal.
                            If strCampo = "DataReconhecimentoReceitaMapa_unid" Or
                               strCampo = "DataEntregaChaves_unid" Then

                                ' The stored date is reformatted only for the note; if it does not
                                ' parse, the note shows the raw stored value.
                                If DateTime.TryParse(itemListaPerAux.GetValueColumn(strCampo), dataend) Then
                                    vlrAtualCampo = dataend.ToString("dd/MM/yyyy")
                                End If

                                If DateTime.TryParse(vlrNovoCampo, strData) Then
                                    ' The formatted date is appended without quotes, so
                                    ' FormatarDataBD must return a complete SQL date literal.
                                    ' If the new value does not parse, no SET clause is added,
                                    ' and no note is recorded either.
                                    vlrNovoCampo = MetodosGerais.FormatarDataBD(strData, False)
                                    strSqlUpdate.AppendLine($" , {strCampo} = {vlrNovoCampo}")
                                    ' After the SQL is built, the value is reset to dd/MM/yyyy so
                                    ' the note shows a readable date rather than the SQL literal.
                                    vlrNovoCampo = strData.ToString("dd/MM/yyyy")
                                Else
                                    Continue For
                                End If

                            Else
                                ' Every other column, numeric ones included, is sent as a quoted
                                ' literal with single quotes doubled, for example '0.25' with a
                                ' dot separator.
                                strSqlUpdate.AppendLine($" , {strCampo} = '{vlrNovoCampo.Replace("'", "''")}'")
                            End If

                            ' The note shows decimals with commas, so a new value "0.25" appears
                            ' as "0,25".
                            meuComplemento = String.Concat(meuComplemento, $"Campo alterado: {strNomeCampo} - Valor antigo: {vlrAtualCampo} - Novo valor: {Replace(vlrNovoCampo, ".", ",")}", vbNewLine)
                        Else
                            If strCampo = "DataReconhecimentoReceitaMapa_unid" Or
                                strCampo = "DataEntregaChaves_unid" Then

                                If DateTime.TryParse(itemListaPerAux.GetValueColumn(strCampo), dataend) Then
                                    vlrAtualCampo = dataend.ToString("dd/MM/yyyy")

                                End If
                            End If
                            ' An empty new value clears the column. This includes a fraction whose
                            ' new value was zero, because ObterValorNovo turns "0" into an empty
                            ' string.
                            strSqlUpdate.AppendLine($" , {strCampo} = NULL")

                            meuComplemento = String.Concat(meuComplemento, $"Campo alterado: {strNomeCampo} - Valor antigo: {vlrAtualCampo} - Novo valor: {vlrNovoCampo}", vbNewLine)
                        End If
                    End If
                Next

                ' The filter uses company, product as text, and NumPer; the trailing semicolon
                ' lets the per-row statements run as one batch.
                strSqlUpdate.AppendLine($" WHERE  Empresa_unid = {CLng(rsPersonalizacoes.Fields("Empresa_unid").Value)}")
                strSqlUpdate.AppendLine($"    AND Prod_unid    = '{CStr(rsPersonalizacoes.Fields("Prod_unid").Value).Replace("'", "''")}'")
                strSqlUpdate.AppendLine($"    AND NumPer_unid    = {CLng(rsPersonalizacoes.Fields("NumPer_unid").Value)};")

                ' This is one note per row, keyed by NumPer, and it is an empty string when
                ' nothing changed. A NumPer repeated in the recordset, or already present in
                ' dicComentario, has its note appended to the existing one.
                Dim numPerComentario As Integer = CInt(rsPersonalizacoes.Fields("NumPer_unid").Value)
                If dicComentario.ContainsKey(numPerComentario) Then
                    dicComentario(numPerComentario) = String.Concat(dicComentario(numPerComentario), meuComplemento)
                Else
                    dicComentario.Add(numPerComentario, meuComplemento)
                End If

                rsPersonalizacoes.MoveNext()

            End While

            ' All statements run in one call after the loop, so an exception raised while building
            ' any row leaves the table unwritten.
            objUnidade.ExecuteSql(strSqlUpdate.ToString)

        Catch excpt As Exception
            ' Rethrows with the original stack trace; the Finally block only drops the data-access
            ' object.
            Throw
        Finally
            objUnidade = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Returns the new value as text, or an empty string when there is none. The four numeric
    ''' columns come from listaPer, and the other columns come from the current recordset row.
    ''' </summary>
    Private Function ObterValorNovo(ByVal campo As String, ByVal rsPersonalizacoes As Recordset, ByVal listaPer As List(Of UnidadePerInfo)) As String
        Dim vlrCampo As String = ""


        ' The numeric columns are read from the typed item so that they can be formatted with a
        ' dot separator, independent of the culture's decimal separator.
        If campo = "FracaoIdeal_unid" Or campo = "FracaoIdealDecimal_unid" Or campo = "PorcentPr_Unid" Or campo = "Qtde_unid" Then

            Dim itemListaAtual = listaPer.Where(Function(p) p.NumPer_unid = rsPersonalizacoes.Fields.Item("NumPer_Unid").Value AndAlso
                                   p.Obra_unid = rsPersonalizacoes.Fields.Item("Obra_Unid").Value AndAlso
                                   p.Prod_unid = rsPersonalizacoes.Fields.Item("Prod_Unid").Value AndAlso
                                   p.Empresa_unid = rsPersonalizacoes.Fields.Item("Empresa_unid").Value).FirstOrDefault

            If itemListaAtual IsNot Nothing Then 'se o item pessoa da listaAtual for diferente de Nothing, existe a pessoa na lista existente, pegar o valor atual desse Item.
                Try

                    Select Case campo
                        Case "PorcentPr_Unid"
                            ' ToString uses the current culture, so a comma separator is replaced
                            ' to give the dot form used in the comparison and SQL.
                            vlrCampo = itemListaAtual.PorcentPr_Unid.ToString.Replace(",", ".")
                        Case "FracaoIdeal_unid"
                            ' Keeps up to 13 decimals without trailing zeros, so 0.2500 becomes
                            ' "0.25". A zero fraction becomes empty and is later written as NULL.
                            vlrCampo = itemListaAtual.FracaoIdeal_unid.ToString("0.#############").Replace(",", ".")
                            If vlrCampo = "0" Then
                                vlrCampo = ""
                            End If
                        Case "FracaoIdealDecimal_unid"
                            vlrCampo = itemListaAtual.FracaoIdealDecimal_unid.ToString("0.###############").Replace(",", ".")
                            If vlrCampo = "0" Then
                                vlrCampo = ""
                            End If
                        Case "Qtde_unid"
                            vlrCampo = itemListaAtual.Qtde_unid.ToString.Replace(",", ".")
                            If vlrCampo = "0" Then
                                ' A zero quantity becomes "0.00", the same text
                                ' ObterValorAtualDoCampo gives a zero stored quantity, so the two
                                ' compare equal.
                                vlrCampo = "0.00"
                            End If
                    End Select

                Catch ex As InvalidOperationException
                    ' An InvalidOperationException while reading the property gives an empty
                    ' value, which the caller writes as NULL.
                    vlrCampo = ""
                End Try

            Else 'não existe a pessoa na lista, pegar o valor do arquivo importado.

                ' vlrCampo starts empty, so without a listaPer item all four numeric columns
                ' return an empty string.
                If campo = "FracaoIdeal_unid" OrElse campo = "FracaoIdealDecimal_unid" Then
                    vlrCampo = ""
                End If

            End If
        Else
            ' Matches a column named exactly like the code, or whose text after "|" is the code;
            ' "Fração Ideal | FracaoIdeal_unid" matches FracaoIdeal_unid. A name without "|" gives
            ' IndexOf -1, so the whole trimmed name is compared.
            Dim fldCampo = (From x In rsPersonalizacoes.Fields
                       Where x.Name = campo OrElse x.Name.Substring(x.Name.IndexOf("|"c) + 1).Trim = campo).FirstOrDefault
            ' A missing column or a null value leaves the result empty.
            If fldCampo IsNot Nothing AndAlso Not IsDBNull(fldCampo.Value) Then
                vlrCampo = fldCampo.Value
            End If

        End If

        Return vlrCampo
    End Function


    ''' <summary>
    ''' Returns Nothing when the column is null on the item. Fractions and quantity are
    ''' normalized to the same text form ObterValorNovo uses; a nonpositive fraction becomes
    ''' an empty string.
    ''' </summary>
    Private Function ObterValorAtualDoCampo(ByVal campo As String, ByVal itemListaAtual As Object) As Object

        Dim vlrAtualCampo As Object = Nothing
        ' itemListaAtual is typed as Object, so IsColumnNull and the property read are late-bound
        ' calls on the stored item.
        If Not itemListaAtual.IsColumnNull(campo) Then
            ' The property is found by reflection using the column code; the null-conditional
            ' gives Nothing when no such property exists.
            vlrAtualCampo = itemListaAtual.GetType().GetProperty(campo)?.GetValue(itemListaAtual, Nothing)
            If campo = "FracaoIdealDecimal_unid" Or campo = "FracaoIdeal_unid" Then
                ' A positive fraction is reformatted with the same decimal masks ObterValorNovo
                ' uses, so 0.5 stored as 0.50 becomes "0.5" on both sides.
                If vlrAtualCampo > 0 Then
                    Dim strFracao As Double
                    strFracao = Double.Parse(vlrAtualCampo)
                    vlrAtualCampo = strFracao.ToString(If(campo = "FracaoIdealDecimal_unid", "0.###############", "0.#############"))
                Else
                    vlrAtualCampo = ""
                End If
            End If

            ' A null percentage is shown as "0".
            If campo = "PorcentPr_Unid" AndAlso IsDBNull(vlrAtualCampo) Then
                vlrAtualCampo = "0"
            End If

            ' A positive quantity becomes dot-decimal text. Any other quantity becomes "0.00",
            ' matching the zero form in ObterValorNovo.
            If campo = "Qtde_unid" AndAlso vlrAtualCampo > 0 Then


                Dim strQtdeArea As Double
                strQtdeArea = Double.Parse(vlrAtualCampo)
                vlrAtualCampo = strQtdeArea.ToString.Replace(",", ".")
            ElseIf campo = "Qtde_unid" Then
                vlrAtualCampo = "0.00"
            End If
        End If
        Return vlrAtualCampo
    End Function

    ''' <summary>
    ''' Builds the label lookup used for the change notes. Sixteen fixed columns get preset labels,
    ''' and every other recordset column is added with the text after its "|" as the key and its
    ''' full name as the label.
    ''' </summary>
    Private Function ConsultarDescricaoCampos(rsPersonalizacoes As Recordset) As Dictionary(Of String, String)
        Try
            Dim dicCamposPersonalizacao = New Dictionary(Of String, String) From {{"Prod_unid", "Produto | Produto_unid"},
                                          {"Empresa_unid", "Empresa | Empresa_unid"},
                                          {"NumPer_unid", "Nº Person. | NumPer_unid"},
                                          {"Obra_unid", "Obra | Obra_unid"},
                                          {"NumObe_unid", "Bloco/Etapa | NumObe_unid"},
                                          {"FracaoIdeal_unid", "Fração Ideal | FracaoIdeal_unid"},
                                          {"FracaoIdealDecimal_unid", "Fração Ideal Decimal | FracaoIdealDecimal_unid"},
                                          {"Identificador_unid", "Identificador | Identificador_unid"},
                                          {"Qtde_unid", "Qtde | Qtde_unid"},
                                          {"Codigo_Unid", "Tab. Preço | Codigo_unid"},
                                          {"PorcentPr_Unid", "% Cat. | PorcentPr_Unid"},
                                          {"NumCategStatus_unid", "Cod. Categ | NumCategStatus_unid"},
                                          {"CodTipProd_unid", "Tipologia | CodTipProd_unid"},
                                          {"PorcentComissao_unid", "% Comissão | PorcentComissao_unid"},
                                          {"DataReconhecimentoReceitaMapa_unid", "Dt. reconhecimento receita | DataReconhecimentoReceitaMapa_unid"},
                                          {"DataEntregaChaves_unid", "Dt. entr. chave | DataEntregaChaves_unid"}
                                         }

            Dim descricaoCampo As String
            For counter = 0 To rsPersonalizacoes.Fields.Count - 1
                descricaoCampo = rsPersonalizacoes.Fields(counter).Name
                Select Case descricaoCampo

                    ' Fixed columns are skipped here because their keys are already present and
                    ' Add would fail on them.
                    Case "Prod_unid", "Empresa_unid", "NumPer_unid",
                         "Obra_unid", "NumObe_unid", "FracaoIdeal_unid", "FracaoIdealDecimal_unid",
                         "Identificador_unid", "Qtde_unid", "Codigo_Unid", "PorcentPr_Unid", "NumCategStatus_unid",
                         "CodTipProd_unid",
                         "PorcentComissao_unid", "DataReconhecimentoReceitaMapa_unid", "DataEntregaChaves_unid"

                    Case Else
                        ' A column without "|" maps to itself. Two columns with the same text
                        ' after "|" raise ArgumentException, which is rethrown to the caller.
                        dicCamposPersonalizacao.Add(descricaoCampo.Substring(descricaoCampo.IndexOf("|"c) + 1).Trim, descricaoCampo)

                End Select
            Next

            ConsultarDescricaoCampos = dicCamposPersonalizacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida o valor da Fração Ideal de um Prodto.
    ''' </summary>
    ''' <param name="lngEmpresa"></param>
    ''' <param name="strObra"></param>
    ''' <param name="lngProduto"></param>
    ''' <param name="strValorInserido"></param>
    ''' <param name="strMsg"></param>
    ''' <param name="blnExitTrue"></param>
    ''' <param name="lngPersonal"></param>
    ''' <returns></returns>
    ''' <remarks> UAUWEB-528
    '''     Retorna True se não passar da validação avise o usuarip, False se não atender nas validações e impede a inserção/edição, 
    '''     caso esteja passando SemMsg como = True, ele não passará mensagem para o usuário, devendo ser feito esse tratamento pela 
    '''     aplicação que está chamando o método. 
    ''' </remarks>
    Public Function ValidarFracaoIdeal(ByVal lngEmpresa As Integer, ByVal strObra As String, ByVal lngProduto As Integer, ByVal strValorInserido As String,
                                       ByVal lngPersonal As Integer, Optional ByVal blnExitTrue As Boolean = False,
                                       Optional ByRef blnSemMsg As Boolean = False, Optional ByRef strMsg As String = "") As Boolean
        Dim strSql As New StringBuilder
        Dim rs As Recordset
        Dim dblValorPerManut As Double
        Dim objUnidade = New UnidadePer
        Try
            ' The function stays False unless the total check below passes.
            ValidarFracaoIdeal = False

            With strSql
                ' Reads the current fraction of the personalization being edited, so it can be
                ' left out of the product total.
                .AppendLine(" SELECT COALESCE(FracaoIdeal_unid, 0) AS ValorPer")
                .AppendLine("  FROM UnidadePer")
                .AppendLine(String.Format(" WHERE Empresa_unid = {0}", lngEmpresa))
                .AppendLine(String.Format("  AND Prod_unid = '{0}'", lngProduto))
                .AppendLine(String.Format("  AND Obra_unid = '{0}'", Replace(strObra, "'", "''")))
                .AppendLine(String.Format("  AND NumPer_unid = {0}", lngPersonal))
            End With

            rs = objUnidade.LoadSqlRecordset(strSql.ToString)

            ' When the personalization does not exist yet, nothing is subtracted.
            If rs.EOF Then
                dblValorPerManut = 0
            Else
                dblValorPerManut = Convert.ToDouble(rs.Fields("ValorPer").Value)
            End If

            strSql.Clear()

            With strSql
                .AppendLine(" SELECT Empresa_unid, Desc_emp, Prod_unid, Descricao_psc, Obra_unid, Descr_obr,")
                ' Str always writes a dot separator, which keeps the SQL valid in any culture.
                ' Subtracting the current value drops this personalization from the sum, so its
                ' new value replaces the old one rather than adding to it.
                .AppendLine("  SUM(COALESCE(FracaoIdeal_unid, 0)) - " & Str(dblValorPerManut) & " AS ValorPercentual")
                .AppendLine(" FROM UnidadePer")
                .AppendLine("  INNER JOIN Obras")
                .AppendLine("   ON Obras.Cod_obr = UnidadePer.Obra_unid")
                .AppendLine("   AND Obras.Empresa_obr = UnidadePer.Empresa_unid")
                .AppendLine("  INNER JOIN Empresas")
                .AppendLine("   ON Empresas.Codigo_emp = UnidadePer.Empresa_unid")
                .AppendLine("  INNER JOIN PrdSrv")
                .AppendLine("   ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid")
                .AppendLine(String.Format(" WHERE Empresa_unid = {0}", lngEmpresa))
                ' The product code is compared as a quoted text literal.
                .AppendLine(String.Format("  AND Prod_unid = '{0}'", lngProduto))
                .AppendLine(String.Format("  AND Obra_unid = '{0}'", Replace(strObra, "'", "''")))
                .AppendLine(" GROUP BY Empresa_unid, Desc_emp, Prod_unid, Descricao_psc, Obra_unid, Descr_obr")
            End With

            rs = objUnidade.LoadSqlRecordset(strSql.ToString)

            ' When no rows join for this company, product and work, the result is whatever the
            ' caller passed in blnExitTrue, and False by default.
            If rs.EOF Then
                ValidarFracaoIdeal = blnExitTrue
            Else
                ' With a sum of 80 that includes the current 10, the total is 70; a new value of
                ' 25 gives 95 and passes, while 35 gives 105 and fails with the message.
                If CDec(Format(CDec(rs.Fields("ValorPercentual").Value) + CDec(strValorInserido), "")) > 100 Then
                    strMsg = "O valor da fração ideal não pode ultrapassar 100% para as personalizações de um Produto." & vbNewLine & vbNewLine &
                        "Com a personalização que está sendo inserida, o valor atingiu: " & Format(CDec(Format(CDec(rs.Fields("ValorPercentual").Value) + CDec(strValorInserido), "")), "##0.0000000000000") & "."
                Else
                    ' blnSemMsg is set True only on success; on failure strMsg holds the message
                    ' and the result stays False.
                    blnSemMsg = True
                    ValidarFracaoIdeal = True
                End If
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Scans the recordset's columns in order and reports whether any name equals nomeCampo.
    ''' </summary>
    Private Function CampoExiste(rs As Recordset, nomeCampo As String) As Boolean
        For Each campo As Field In rs.Fields
            If campo.Name = nomeCampo Then
                Return True
            End If
        Next
        Return False
    End Function


End Class
