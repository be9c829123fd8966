' Validates personalization rows read from a spreadsheet recordset against the personalization
' records already held for a product, and returns a ResultadoExecucao with a success flag and an
' accumulated message. ValidarDadosPlanPersonalizacoes reads each row and checks its required
' keys, product consistency and obra link. It then sends each "_unid" column to a column-specific
' check, and some of these checks also write accepted values into the supplied list. After the
' loop it checks that list for repeated identifiers and for fraction-ideal totals over the limit.
' ListaPersonalizacaoProduto builds a list of the same UnidadePerInfo type that the validator
' receives as listaPer.
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports C1.C1Zip
Imports Talledex.UAU.Comp.DocumentosDigitais
Imports Talledex.UAU.Comp.ContratosVendas
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Pessoas.Services

Partial Public Class GerPersonalizacoes
    ''' <summary>
    ''' listaPer is changed in place: the identifier, fraction and %Cat helpers, and the
    ''' porcentpr_unid branch, write spreadsheet values into its entries, and the final duplicate
    ''' and fraction checks read those updated values. Product mismatches are collected separately
    ''' and, if any exist, are returned alone. All other problems are joined into one message.
    ''' </summary>
    Private Function ValidarDadosPlanPersonalizacoes(rsPersonalizacoes As Recordset, ByRef listaPer As List(Of UnidadePerInfo), empresa As String, produto As String) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Dim empresa_unid As String
        Dim prod_unid As String
        Dim obra_unid As String
        Dim numper_unid As String
        Dim identificador_unid As String
        Dim ValorCampo As String
        Dim Cont As Integer
        Dim mensagemExcecaoEntidade As New StringBuilder
        Dim msgErroEmpDiferente As String = ""
        Dim NomeCampo As String
        ' Stays empty when the recordset has no Codigo_Unid column. Otherwise it holds the current
        ' row's category, so the %Cat check can see it whatever the column order.
        Dim ExisteCatPerson As String = ""
        Dim SetorAuxiliar = New GerObras()
        Dim linha As Integer = 1

        Try
            resultadoExecucao.Sucesso = True

            ' Percorre os registros do recordset
            rsPersonalizacoes.MoveFirst()
            While Not rsPersonalizacoes.EOF
                linha += 1
                ' Appending "" turns a Null field into an empty string before Trim, so a blank
                ' cell and a missing value are treated alike.
                empresa_unid = Trim(rsPersonalizacoes.Fields("Empresa_unid").Value & "")
                prod_unid = Trim(rsPersonalizacoes.Fields("Prod_unid").Value & "")
                obra_unid = Trim(rsPersonalizacoes.Fields("Obra_unid").Value & "")
                numper_unid = Trim(rsPersonalizacoes.Fields("NumPer_unid").Value & "")
                identificador_unid = Trim(rsPersonalizacoes.Fields("Identificador_unid").Value & "")
                If CampoExiste(rsPersonalizacoes, "Codigo_Unid") Then
                    ExisteCatPerson = Trim(rsPersonalizacoes.Fields("Codigo_Unid").Value & "")
                End If

                ' Rows missing any key skip every other check, and the message names only the
                ' missing columns. For example, a blank Empresa_unid and a blank NumPer_unid give
                ' "Empresa_unid, NumPer_unid".
                If empresa_unid = "" OrElse prod_unid = "" OrElse numper_unid = "" Then
                    Dim camposFaltantes As New List(Of String)

                    If empresa_unid = "" Then
                        camposFaltantes.Add("Empresa_unid")
                    End If

                    If prod_unid = "" Then
                        camposFaltantes.Add("Prod_unid")
                    End If

                    If numper_unid = "" Then
                        camposFaltantes.Add("NumPer_unid")
                    End If

                    mensagemExcecaoEntidade.AppendLine($"- Linha {linha} da planilha contém campo(s) obrigatório(s) não preenchido(s): {String.Join(", ", camposFaltantes)}." & If(String.IsNullOrEmpty(identificador_unid), "", $" Identificador: {identificador_unid}"))
                ElseIf empresa_unid <> "" And prod_unid <> "" And numper_unid <> "" Then
                    ' Only product and personalization number are matched against listaPer. A row
                    ' with no matching entry is recorded in msgErroEmpDiferente instead of the
                    ' main builder.
                    If listaPer.Where(Function(p) p.Prod_unid = prod_unid And p.NumPer_unid = numper_unid).Count = 0 Then
                        msgErroEmpDiferente += $"- Produto {prod_unid} informado na planilha inconsistente para à Personalização: {numper_unid} - Identificador: {identificador_unid}" & vbNewLine
                        msgErroEmpDiferente += $"  - Produto selecionado na tela: {produto}" & vbNewLine
                        resultadoExecucao.Sucesso = False
                    Else
                        ' Verifica se a obra já está no BD:
                        If obra_unid.Length <= 5 Then
                            ' Only reached for codes of at most five characters. A longer code
                            ' goes to the Else branch and gets the same no-link message without a
                            ' lookup.
                            Dim obra = SetorAuxiliar.ConsultarObraPorChave(empresa_unid, obra_unid)

                            If obra.RowCount = 0 Then
                                mensagemExcecaoEntidade.AppendLine($"- A empresa: {empresa_unid} não tem vinculo com a obra: {obra_unid}.")
                            End If
                        Else
                            mensagemExcecaoEntidade.AppendLine($"- A empresa: {empresa_unid} não tem vinculo com a obra: {obra_unid}.")
                        End If
                        ' Column checks still run when the obra check above has failed, so one row
                        ' can produce several messages.
                        For Cont = 0 To rsPersonalizacoes.Fields.Count - 1
                            NomeCampo = rsPersonalizacoes.Fields(Cont).Name
                            ' Ignora campos proibidos
                            Select Case LCase(NomeCampo)
                                ' These columns are skipped here. The four key columns were
                                ' already checked above.
                                Case "empresa_unid", "prod_unid", "obra_unid", "numper_unid",
                                    "vendido_unid", "usrcad_unid", "datacad_unid"
                                    Continue For
                            End Select

                            ' The suffix test ignores case, and columns without it are silently
                            ' ignored. For example, "Qtde_UNID" is processed and "Observacao" is
                            ' not.
                            If LCase(Right(NomeCampo, 5)) = "_unid" Then
                                ValorCampo = Trim(rsPersonalizacoes.Fields(Cont).Value & "")
                                ' Processa os campos com validações especiais
                                Select Case LCase(NomeCampo)
                                    Case "numobe_unid"
                                        ' The obra comes from the row, while empresa and produto
                                        ' come from the method parameters.
                                        If Not VerificarBlocoEtapaPerson(empresa, produto, obra_unid, ValorCampo) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- O código Bloco/Etapa não foi encontrado para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "identificador_unid"
                                        ' A 30-character identifier is accepted and a 31-character
                                        ' one is rejected.
                                        If identificador_unid.Length <= 30 Then
                                            ' The value written here is what the duplicate
                                            ' grouping after the loop compares.
                                            AtualizarListaIdentificadorPerson(listaPer, empresa, produto, numper_unid, ValorCampo)
                                        Else
                                            mensagemExcecaoEntidade.AppendLine(($"- O número de caractéres do identificador não pode ser maior que 30 para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "fracaoideal_unid", "fracaoidealdecimal_unid"
                                        If Not AtualizarFracaoIdealPerson(listaPer, empresa, produto, numper_unid, ValorCampo, NomeCampo) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- A Fração informada: {ValorCampo}, é um valor menor que zero ou contém letras para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "qtde_unid"
                                        ' The helper may append its own text. The Length test
                                        ' covers the whole builder, not just the helper's output,
                                        ' so once any earlier row or column has added a message,
                                        ' only the identifier line is appended and the generic
                                        ' text is not used.
                                        If Not VerificarQuantidadePersonProd(empresa, produto, numper_unid, ValorCampo, listaPer, mensagemExcecaoEntidade) Then
                                            If mensagemExcecaoEntidade.Length > 0 Then
                                                mensagemExcecaoEntidade.AppendLine($"- Identificador: {identificador_unid}")
                                            Else
                                                mensagemExcecaoEntidade.AppendLine(($"- Foi identificada uma quantidade inválida, menor que zero ou contém letras, para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                            End If
                                        End If
                                    Case "codigo_unid"
                                        If Not VerificarCodigoTabelaDePrecoPersonalizacao(empresa, produto, numper_unid, ValorCampo, listaPer, mensagemExcecaoEntidade) Then
                                            If mensagemExcecaoEntidade.Length > 0 Then
                                                mensagemExcecaoEntidade.AppendLine($"- Identificador: {identificador_unid}")
                                            Else
                                                mensagemExcecaoEntidade.AppendLine(($"- A categoria da tabela de preço não foi encontrada ou está inativa para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                            End If
                                        End If
                                    Case "porcentpr_unid"
                                        ' ExisteCatPerson carries the row's Codigo_Unid, if
                                        ' present, into the percentage check.
                                        If Not VerificarPercentualCatPerson(empresa, produto, numper_unid, ValorCampo, ExisteCatPerson) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- O %Cat está com valor númerico incorreto ou não há tabela de preço para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        Else
                                            ' Picks the first entry with the same personalization
                                            ' number, without comparing product.
                                            Dim objetoPerInfo = listaPer.FirstOrDefault(Function(p) p.NumPer_unid = numper_unid)

                                            If objetoPerInfo IsNot Nothing Then
                                                Dim numericValor As Double = 0
                                                Dim sucessoConversao As Boolean = Double.TryParse(ValorCampo, numericValor)

                                                ' A zero or unparseable value leaves the stored
                                                ' percentage unchanged. Parsing uses the current
                                                ' culture.
                                                If sucessoConversao AndAlso numericValor <> 0 Then
                                                    objetoPerInfo.PorcentPr_Unid = numericValor
                                                End If
                                            End If
                                        End If
                                    Case "numcategstatus_unid"
                                        If Not VerificarCategoriaStatusPerson(empresa, produto, numper_unid, ValorCampo, listaPer) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- O Cód. Categ: {ValorCampo} não está válido para o status da personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "codtipprod_unid"
                                        If Not VerificarTipologiaPerson(ValorCampo) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- A tipologia: {ValorCampo} não foi encontrado para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "porcentcomissao_unid"
                                        If Not VerificarPercentualComissaoPerson(ValorCampo) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- A % de Comissão deverá ter valores numéricos e positivos e ser menor que 100%, para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case "dataentregachaves_unid", "datareconhecimentoreceitamapa_unid"
                                        If Not VerificarDatasPerson(ValorCampo) Then
                                            mensagemExcecaoEntidade.AppendLine(($"- A data informada: {ValorCampo}, na columa {NomeCampo} não é válida, para a personalização: {numper_unid} - Identificador: {identificador_unid}"))
                                        End If
                                    Case Else
                                        ' Fallback for any other "_unid" column. The helper
                                        ' decides whether the column exists and whether the value
                                        ' fits.
                                        If Not ValidarCamposPersonalizados(empresa, produto, NomeCampo, ValorCampo) Then
                                            NomeCampo = Trim(Replace(NomeCampo, "  ", " "))
                                            mensagemExcecaoEntidade.AppendLine($"- O tamanho do campo '{NomeCampo}' excede o limite permitido ou não existe, para a personalização: {numper_unid} - Identificador: {identificador_unid}")
                                        End If
                                End Select
                            End If
                        Next
                    End If
                End If

                ' Runs on every branch, including rows with missing keys, so the loop always
                ' advances.
                rsPersonalizacoes.MoveNext()
            End While
            ' Any product mismatch ends validation here, and the messages collected in
            ' mensagemExcecaoEntidade are discarded.
            If Not String.IsNullOrEmpty(msgErroEmpDiferente) Then
                resultadoExecucao.Mensagem = msgErroEmpDiferente
                Return resultadoExecucao
            End If

            ' Agrupa e identifica identificadores duplicados na mesma empresa e obra
            Dim duplicados As List(Of UnidadePerInfo) = listaPer.GroupBy(Function(item) item.Identificador_unid) _
                                                                .Where(Function(grupo) grupo.Count() > 1) _
                                                                .SelectMany(Function(grupo) grupo) _
                                                                .Where(Function(i) Not String.IsNullOrEmpty(i.Identificador_unid)).ToList()

            ' Se encontrar duplicados, adiciona à mensagem de exceção
            If duplicados.Any() Then
                ' Every member of a repeated group is reported, so two entries sharing "A1" give
                ' two lines, one per personalization number. Grouping covers all of listaPer,
                ' including entries not present in the spreadsheet. Blank identifiers are filtered
                ' out after grouping and are never reported.
                For Each duplicado In duplicados
                    mensagemExcecaoEntidade.AppendLine($"- O Identificador: {duplicado.Identificador_unid} não poderá repetir para a mesma 'Empresa', 'Obra' e 'Produto' - Nº Personalização: {duplicado.NumPer_unid}.")
                Next
            End If

            ' Null fractions are left out of the sums. Percent fractions must total at most 100
            ' and decimal fractions at most 1, so 60 + 50 = 110, or 0.6 + 0.5 = 1.1, fails. Or
            ' does not short-circuit, so both sums are always computed.
            If listaPer.Where(Function(p) Not p.IsColumnNull("FracaoIdeal_unid")).Sum(Function(p) CDec(p.FracaoIdeal_unid)) > 100 Or listaPer.Where(Function(p) Not p.IsColumnNull("FracaoIdealDecimal_unid")).Sum(Function(p) p.FracaoIdealDecimal_unid) > 1 Then
                mensagemExcecaoEntidade.AppendLine($"- O valor da fração ideal não pode ultrapassar 100% para as personalizações de um Produto.")
            End If

            ' Define o resultado com base nas verificações
            If mensagemExcecaoEntidade.Length > 0 Then
                ' Product mismatches set Sucesso to False inside the loop. Every other failure is
                ' detected only here, through the builder's length.
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = mensagemExcecaoEntidade.ToString
            End If

            Return resultadoExecucao
        Catch ex As Exception
            ' The result is filled in but never returned, because the exception is rethrown to the
            ' caller.
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = ex.Message
            Throw
        Finally
            ' Runs on both return paths and when an exception is rethrown.
            SetorAuxiliar = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Loads the personalization records selected by UnidadesPerDoProdutoSQL for the given company
    ''' and product. If the load reports failure, it returns a new empty list rather than Nothing.
    ''' Returning from inside Using still disposes Pers after the list is built, and exceptions pass
    ''' to the caller unchanged.
    ''' </summary>
    Private Function ListaPersonalizacaoProduto(empresa As String, produto As String) As List(Of UnidadePerInfo)
        Try
            Dim ListaPers As New List(Of UnidadePerInfo)()

            Using Pers As New UnidadePer
                If (Pers.LoadFromSqlRepository(UnidadesPerDoProdutoSQL(empresa, produto))) Then
                    Return Pers.GetToList(Of UnidadePerInfo)
                End If
            End Using

            Return ListaPers
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
