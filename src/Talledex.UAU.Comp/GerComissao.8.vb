' Splits stored commissions when a process parcel is recalculated, and assembles
' commission-structure rows for a screen grid. RecalcularComissoesPagas reads the parcel's share
' of its payment process and walks the ControleComissao rows linked to that process. For each row
' it cuts off a slice into a new commission number and reduces the original row. Each cut is
' logged through GravarComentarioRecalculoComissao as an internal comment on both the new and the
' original commission. ConsultarEstruturaComissao and MontarEstruturaComissaoParaBonificacao turn
' recordsets into DadosEstruturaComissao lists, and ValidaComissaoCaptador supplies the captador
' data the first of these needs.
Imports System.Text
Imports UAU.Infra.Services.Extensoes
Imports Talledex.UAU.Repositorio

Partial Public Class GerComissao

    ''' <summary>
    ''' The identifier parameters arrive as strings and are passed through CInt when built into SQL,
    ''' so a non-numeric empresaProc, numProcesso or numParcela throws before any query runs.
    ''' </summary>
    Public Sub RecalcularComissoesPagas(ByVal empresaProc As String,
                                        ByVal obraProc As String,
                                        ByVal numProcesso As String,
                                        ByVal numParcela As String,
                                        ByVal usuarioLogado As String)
        ' One builder is reused for every statement; each new statement starts with Clear so no
        ' earlier text leaks in.
        Dim SqlComplem As New StringBuilder
        Dim objSQL As New DAL.SqlClientEntity
        Dim rs As New UAUADODB.Recordset
        Dim intCt As Integer
        ' dblValAcumulado starts at zero and only grows across the loop, holding the sum of the
        ' rounded slices already cut from earlier rows.
        Dim dblPercTotal, dblValAcumulado, dblComissao, dblTotalParcela As Double
        Dim NumeroComissao As Long
        Dim ControleComissao As New Repositorio.ControleComissao
        ' Numbers formatted into SQL with this culture always use a dot as the decimal separator,
        ' whatever the machine's regional settings.
        Dim culture As New System.Globalization.CultureInfo("en-US")

        Try

            With SqlComplem

                .Append("SELECT VwProcessos.ValorBruto AS ValorParcela, ")
                ' Perct is the parcel's fraction of the whole process value, for example
                ' ValorBruto 300 out of TotalProcesso 1000 gives 0.3. The derived table sums
                ' ValorBruto across all parcels of the same company, obra and process.
                .Append("       ROUND(VwProcessos.ValorBruto / TotalProcesso, 15) AS Perct ")
                .Append("FROM   VwProcessos ")
                .Append("INNER JOIN ( ")
                .Append("        Select Empresa_proc, Obra_Proc, Num_Proc, ")
                .Append("               SUM(ValorBruto) AS TotalProcesso ")
                .Append("        FROM   VwProcessos ")
                .Append($"        WHERE  Empresa_proc = {CInt(empresaProc)}")
                ' Single quotes in the obra are doubled so the value stays inside its SQL string
                ' literal.
                .Append($"           AND Obra_Proc = '{obraProc?.Replace("'", "''")}'")
                .Append($"           AND Num_Proc = {CInt(numProcesso)}")
                .Append("        GROUP BY Empresa_proc, Obra_Proc, Num_Proc ")
                .Append(") AS Processo ")
                .Append("   ON  Processo.Empresa_proc = VwProcessos.Empresa_proc ")
                .Append("   AND Processo.Obra_Proc = VwProcessos.Obra_Proc ")
                .Append("   AND Processo.Num_Proc = VwProcessos.Num_Proc ")
                .Append($"WHERE VwProcessos.NumParc_Proc = {CInt(numParcela)}")

                ' Only the current, first row of the result is read, so the code assumes one row
                ' per parcel number within the process.
                rs = objSQL.LoadSqlRecordset(.ToString)
                dblPercTotal = rs.Fields("Perct").Value
                dblTotalParcela = rs.Fields("ValorParcela").Value

                ' Selects every commission control row tied to this payment process; their order
                ' is the order the loop below walks.
                ControleComissao.Where.EmpresaProc_ctrc.Value = empresaProc
                ControleComissao.Where.ObraProc_ctrc.Value = obraProc
                ControleComissao.Where.NumProc_ctrc.Value = numProcesso
                ControleComissao.Query.Load()


                ' The row cursor is advanced by DefaultView.MoveNext at the end of each pass, so
                ' the ControleComissao column properties read inside the loop always refer to the
                ' row at index intCt.
                For intCt = 0 To ControleComissao.RowCount - 1

                    With SqlComplem
                        .Clear()
                        ' The next free commission number is MAX plus one within the same company,
                        ' obra, person and sale. The group always exists because the current row
                        ' itself matches these filters.
                        .Append("SELECT (MAX(NumComissao_ctrc) + 1) AS NumeroComissao FROM ControleComissao ")
                        .Append($"WHERE Empresa_ctrc = {ControleComissao.Empresa_ctrc}")
                        .Append($"  AND Obra_ctrc = '{ControleComissao.Obra_ctrc?.Replace("'", "''")}'")
                        .Append($"  AND CodPes_ctrc = {ControleComissao.CodPes_ctrc}")
                        .Append($"  AND NumVend_ctrc = {ControleComissao.NumVend_ctrc} ")
                        .Append("GROUP BY Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc")

                        rs = objSQL.LoadSqlRecordset(.ToString)
                        NumeroComissao = rs.Fields("NumeroComissao").Value

                        ' Every row except the last gets Perct times its commission value, rounded
                        ' to two places, for example 0.3 × 50 = 15.00. Each result is added to the
                        ' running total.
                        If intCt <> ControleComissao.RowCount - 1 Then
                            dblComissao = ArredN(CDbl(dblPercTotal * ControleComissao.ValComissao_ctrc), 2)
                            dblValAcumulado = dblValAcumulado + dblComissao
                        Else
                            ' The last row instead takes the parcel value minus everything already
                            ' cut, so rounding differences from the earlier rows end up here.
                            dblComissao = dblTotalParcela - dblValAcumulado
                        End If

                        ' Rows are touched only when a positive remainder would stay on the
                        ' original commission. Otherwise no insert, update or comment happens for
                        ' that row.
                        If (ControleComissao.ValComissao_ctrc - dblComissao) > 0 Then

                            .Clear()
                            ' Copies the current row into a new commission that holds only the cut
                            ' slice. The copy has status 1 and zero additions and discounts, while
                            ' every other column keeps the original row's values.
                            .Append("INSERT INTO ControleComissao ( Empresa_ctrc, CodPes_ctrc, ")
                            .Append("    Obra_ctrc, NumVend_ctrc, CodCargo_ctrc, GerarProcesso_ctrc, ")
                            .Append("    PgtoDireto_ctrc, TipoLanc_ctrc, ValAcrescimo_ctrc, ")
                            .Append("    ValDesconto_ctrc, ValComissao_ctrc, NumComissao_ctrc, ")
                            .Append("    Status_ctrc, PorcentVenda_ctrc, DataLiberacao_ctrc, ")
                            .Append("    NumRecibo_ctrc, UsrLiberacao_ctrc, ")
                            .Append("    EmpresaBanco_ctrc, NumeroBanco_ctrc, ContaBanco_ctrc, ")
                            .Append("    DataPrevPgto_ctrc ) ")
                            .Append("SELECT Empresa_ctrc, CodPes_ctrc, Obra_ctrc, ")
                            .Append("       NumVend_ctrc, CodCargo_ctrc, GerarProcesso_ctrc, ")
                            .Append("       PgtoDireto_ctrc, TipoLanc_ctrc, 0, ")
                            ' dblComissao becomes the new row's commission value and
                            ' NumeroComissao its number; both are formatted with the
                            ' invariant-style culture above.
                            .AppendFormat(culture, "       0, {0}, {1}, ", dblComissao, NumeroComissao)
                            .Append("       1, PorcentVenda_ctrc, DataLiberacao_ctrc, NumRecibo_ctrc, ")
                            .Append("       UsrLiberacao_ctrc, EmpresaBanco_ctrc, NumeroBanco_ctrc, ")
                            .Append("       ContaBanco_ctrc, DataPrevPgto_ctrc ")
                            .Append("FROM   ControleComissao ")
                            .Append($"WHERE Empresa_ctrc = {ControleComissao.Empresa_ctrc}")
                            .Append($"  AND Obra_ctrc = '{ControleComissao.Obra_ctrc?.Replace("'", "''")}'")
                            .Append($"  AND CodPes_ctrc = {ControleComissao.CodPes_ctrc}")
                            .Append($"  AND NumVend_ctrc = {ControleComissao.NumVend_ctrc} ")
                            .Append($"  And NumComissao_ctrc = {ControleComissao.NumComissao_ctrc}")

                            ControleComissao.ExecuteSql(.ToString)

                            ' Logs the split on the new commission, with lngTipo 1. The key uses
                            ' the new number, while NovoNumeroComissao receives the original
                            ' number, so the comment text points back to the source commission.
                            GravarComentarioRecalculoComissao(usuarioLogado,
                                                          empresaProc,
                                                          obraProc,
                                                          ControleComissao.NumVend_ctrc,
                                                          ControleComissao.CodPes_ctrc,
                                                          NumeroComissao,
                                                          ControleComissao.NumComissao_ctrc,
                                                          numProcesso,
                                                          ControleComissao.ValComissao_ctrc - dblComissao,
                                                          1,
                                                          numParcela,
                                                          dblComissao)

                            .Clear()
                            .Append("UPDATE ControleComissao SET ")
                            ' Leaves the original row with its loaded value minus the slice, for
                            ' example 50 − 15 = 35. The in-memory ValComissao_ctrc is not
                            ' refreshed, so the later comment call still sees the value from
                            ' before the update.
                            .AppendFormat(culture, "ValComissao_ctrc = {0}", ControleComissao.ValComissao_ctrc - dblComissao)
                            .Append($" WHERE EmpresaProc_ctrc = {CInt(empresaProc)}")
                            .Append($"    AND ObraProc_ctrc = '{obraProc?.Replace("'", "''")}'")
                            .Append($"    AND NumProc_ctrc = {CInt(numProcesso)}")
                            .Append($"    AND NumVend_ctrc = {ControleComissao.NumVend_ctrc}")
                            .Append($"    AND CodPes_ctrc = {ControleComissao.CodPes_ctrc}")
                            .Append($"    AND NumComissao_ctrc = {ControleComissao.NumComissao_ctrc}")

                            ControleComissao.ExecuteSql(.ToString)

                            ' Logs the reduction on the original commission, with lngTipo 2. It
                            ' records the remaining value and, as ValorOrignal, the value the row
                            ' had before the update.
                            GravarComentarioRecalculoComissao(usuarioLogado,
                                                          empresaProc,
                                                          obraProc,
                                                          ControleComissao.NumVend_ctrc,
                                                          ControleComissao.CodPes_ctrc,
                                                          ControleComissao.NumComissao_ctrc,
                                                          NumeroComissao,
                                                          numProcesso,
                                                          ControleComissao.ValComissao_ctrc - dblComissao,
                                                          2,
                                                          numParcela,
                                                          ControleComissao.ValComissao_ctrc)

                        End If

                    End With
                    ' Moves to the next loaded control row; without this every pass would read the
                    ' same row.
                    ControleComissao.DefaultView.MoveNext()
                Next

            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The comment key follows the pattern "CTRLCOMISSAO obra-venda-comissao-vendedor", and
    ''' NumeroComissao picks which commission the note is attached to. NovoNumeroComissao only
    ''' appears in the message text.
    ''' </summary>
    Public Sub GravarComentarioRecalculoComissao(ByVal usrLogin As String,
                                              ByVal Empresa As Short,
                                              ByVal Obra As String,
                                              ByVal NumeroVenda As Integer,
                                              ByVal NumeroVendedor As Integer,
                                              ByVal NumeroComissao As Integer,
                                              ByVal NovoNumeroComissao As Integer,
                                              ByVal NumeroProcesso As Integer,
                                              ByVal ValorComissao As Double,
                                              ByVal lngTipo As Integer,
                                              ByVal NumeroParcela As Integer,
                                              Optional ByVal ValorOrignal As Double = 0)

        Dim Chave As String = String.Empty
        Dim Comentario As String = String.Empty
        Dim GerAnexo As New GerAnexo

        Try

            Chave = "CTRLCOMISSAO " & Obra & "-" & NumeroVenda & "-" & NumeroComissao & "-" & NumeroVendedor
            Dim stringProcesso As String = "Empresa: " & Empresa & "; Obra: " & Obra & "; Nº Processo: " & NumeroProcesso & "; Nº Parcela: " & NumeroParcela & ";"
            Dim stringComissao As String = "Empresa: " & Empresa & "; Obra: " & Obra & "; Nº Venda: " & NumeroVenda & "; Nº Comissão: " & NovoNumeroComissao & ";"
            ' Type 1 describes a commission created by the split. Any other value writes the note
            ' for the commission that was reduced, including its original and current values with
            ' two decimals.
            If lngTipo = 1 Then
                Comentario += "****** Comissão gerada pelo fracionamento da comissão - " & stringComissao & " ******" & vbCrLf & vbCrLf
                Comentario += "Fracionamento ocasionado pela exclusão da parcela - " & stringProcesso
            Else
                Comentario += "****** Comissão fracionada pela exclusão da parcela - " & stringProcesso & " ******" & vbCrLf & vbCrLf
                Comentario += "Valor original da comissão: " & FormatNumber(ValorOrignal, 2) & "; "
                Comentario += "Valor atual: " & FormatNumber(ValorComissao, 2) & "; "
            End If


            Comentario += vbCrLf & vbCrLf
            Comentario += "******************************************************************"
            ' The comment is stored as internal with the current time and the given user.
            ' AtualizarVinculos is then called for the same key and company so the comment links
            ' are refreshed.
            GerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, Chave, Comentario, Now, usrLogin, Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo)
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, Chave, Empresa, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The result list is empty when the seller lacks permission for the "WControleComiss" screen.
    ''' In that case no commission query runs and mensagemRetono is left untouched.
    ''' </summary>
    Public Function ConsultarEstruturaComissao(ByVal empresa As Integer, ByVal obra As String, ByVal vendedor As Integer, ByVal codigoHierarquia As Integer, ByVal personalizacoes As String, ByVal numeroComissao As Integer, ByVal valorComissao As Double, ByRef mensagemRetono As String) As List(Of DadosEstruturaComissao)
        Dim objPropostaVenda As New GerPropostaVenda
        Dim captador As Boolean = False
        Dim nomeCaptador As String = ""
        Dim codPesCaptador As Integer = 0
        Dim cpfCaptador As String = ""
        Dim listadeRetornoGrid As New Collections.ArrayList
        Dim itemEstrutura As New DadosEstruturaComissao
        Dim rsComissaoParcelamento As New UAUADODB.Recordset
        Dim rsRetorno As New UAUADODB.Recordset

        Try
            Dim listaRetornoGrid As New List(Of DadosEstruturaComissao)

            If objPropostaVenda.VerificaPermissaoVendedorCadastroProposta(empresa, obra, vendedor, "WControleComiss") Then

                ' The captador fields stay at 0 and empty strings unless the hierarchy has a
                ' captador and ValidaComissaoCaptador finds exactly one captador for the products.
                If Me.ExisteCaptadorEstrutura(codigoHierarquia) = True Then
                    captador = True

                    'Verifica se é possível mostrar os dados do captador, já que os mesmos são dependentes dos produtos inseridos na proposta de venda.
                    Me.ValidaComissaoCaptador(empresa, personalizacoes, numeroComissao, codPesCaptador, nomeCaptador, mensagemRetono, cpfCaptador)
                End If

                ' The captador flag and the captador's person code, name and document are
                ' forwarded so the returned rows can include the captador level.
                rsRetorno = Me.ConsultarComissaoRecordset(empresa,
                                                          obra,
                                                          vendedor,
                                                          codigoHierarquia,
                                                          numeroComissao,
                                                          captador,
                                                          valorComissao,
                                                          14,
                                                          True,
                                                          codPesCaptador,
                                                          nomeCaptador,
                                                          cpfCaptador)

                ' Rewinds only when the recordset has rows, so an empty result skips straight past
                ' the loop.
                If Not rsRetorno.BOF Then rsRetorno.MoveFirst()

                Dim i As Integer = 0

                Do While Not rsRetorno.EOF

                    itemEstrutura = New DadosEstruturaComissao
                    With itemEstrutura
                        i += 1
                        .numeroControle = i
                        ' Concatenating an empty string turns a null CodPessoa into an empty
                        ' string before it reaches Dbl.
                        .codigoPessoa = Dbl(rsRetorno.Fields("CodPessoa").Value & "")
                        .nomePessoa = rsRetorno.Fields("NomePessoa").Value
                        .codigoCargo = rsRetorno.Fields("CodCargo").Value
                        .descricaoCargo = rsRetorno.Fields("DescCargo").Value
                        .porcentual = rsRetorno.Fields("PercCom").Value
                        .valorComissao = rsRetorno.Fields("ValorCom").Value
                        ' Direct payment is true only when TipoPgto is zero.
                        .pagamentoDireto = (rsRetorno.Fields("TipoPgto").Value = 0)
                        .tipoLancamento = CStr(rsRetorno.Fields("TipoLcto").Value)
                        .regraLiberacao = CStr(rsRetorno.Fields("Recebimento").Value)
                        .sobreRecebimento = CStr(rsRetorno.Fields("Recebimento").Value)
                        .geraProcessoPgto = CStr(rsRetorno.Fields("ProcessaPgto").Value)
                        .pertenceEstrutura = CStr(rsRetorno.Fields("Estrututa").Value)
                        .captador = CStr(rsRetorno.Fields("Captador").Value)
                        .geraComissao = CStr(rsRetorno.Fields("GerarComissao").Value)
                        .codPrimeiroIntegrante = rsRetorno.Fields("CodPrimeiroIntegrante").Value
                        .podeAlterarPessoa = rsRetorno.Fields("PodeAlterarLancamento").Value = 1
                        .cpfCnpjPessoa = rsRetorno.Fields("CpfCnpj").Value
                        .comissaoParcelamento = New List(Of DadosComissaoParcelamento)

                        ' Installment rules are fetched per row using the commission number plus
                        ' this row's first member and position. Each installment carries the same
                        ' numeroControle as its parent row so the two can be matched.
                        rsComissaoParcelamento = Me.ConsultarComissaoParcelamentoPorCargo(numeroComissao, .codPrimeiroIntegrante, .codigoCargo)
                        Do While Not rsComissaoParcelamento.EOF

                            Dim comissaoParcela = New DadosComissaoParcelamento
                            comissaoParcela.numeroControle = .numeroControle
                            comissaoParcela.numeroParcela = rsComissaoParcelamento.Fields("NumParcel_cop").Value
                            comissaoParcela.porcentualRecebido = rsComissaoParcelamento.Fields("PorcentRec_cop").Value
                            comissaoParcela.porcentualParcela = rsComissaoParcelamento.Fields("PorcentParcCom_cop").Value
                            comissaoParcela.FormaLiberacao = rsComissaoParcelamento.Fields("FormaLiberacao_cop").Value

                            ' The optional installment columns are assigned only when not null, so
                            ' a null value leaves the property at its default.
                            If Not IsDBNull(rsComissaoParcelamento.Fields("NumParcelaVenda_cop").Value) Then
                                comissaoParcela.NumeroParcelaVenda = rsComissaoParcelamento.Fields("NumParcelaVenda_cop").Value
                            End If

                            If Not IsDBNull(rsComissaoParcelamento.Fields("TipoPar_cop").Value) Then
                                comissaoParcela.TipoParcela = rsComissaoParcelamento.Fields("TipoPar_cop").Value
                            End If

                            If Not IsDBNull(rsComissaoParcelamento.Fields("CodStatusEscritura_cop").Value) Then
                                comissaoParcela.CodigoStatusescritura = rsComissaoParcelamento.Fields("CodStatusEscritura_cop").Value
                            End If

                            If Not IsDBNull(rsComissaoParcelamento.Fields("Descricao_par").Value) Then
                                comissaoParcela.DescricaoTipoParcela = rsComissaoParcelamento.Fields("Descricao_par").Value
                            End If

                            If Not IsDBNull(rsComissaoParcelamento.Fields("Desc_ste").Value) Then
                                comissaoParcela.DescricaoStatusescritura = rsComissaoParcelamento.Fields("Desc_ste").Value
                            End If

                            .comissaoParcelamento.Add(comissaoParcela)
                            rsComissaoParcelamento.MoveNext()
                        Loop

                    End With

                    listaRetornoGrid.Add(itemEstrutura)
                    rsRetorno.MoveNext()
                Loop

            End If

            ' Items keep the recordset's order, with numeroControle numbered from 1 upward.
            Return listaRetornoGrid
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Each bonus installment row becomes its own structure item for the same seller. The numbering
    ''' continues from ultimoNumeroControle, so passing the grid's highest current number keeps the
    ''' new numbers from colliding with existing ones.
    ''' </summary>
    Public Function MontarEstruturaComissaoParaBonificacao(ByVal rsParcelasBonificacao As UAUADODB.Recordset, ByVal ultimoNumeroControle As Integer, ByVal codVendedor As Integer, ByVal valoComissao As Double) As List(Of DadosEstruturaComissao)
        Dim itemEstrutura As New DadosEstruturaComissao
        Dim listadeRetornoGrid As New List(Of DadosEstruturaComissao)
        Dim comissaoParcela As DadosComissaoParcelamento
        Dim NomeVendedor As String

        ' The seller's name is looked up once and reused for every item; the lookup object is
        ' disposed right after.
        Using objPessoas As New GerPessoas
            NomeVendedor = objPessoas.ConsultarPessoasPorChave(codVendedor).Nome_pes
        End Using

        Try
            Do While Not rsParcelasBonificacao.EOF
                itemEstrutura = New DadosEstruturaComissao
                With itemEstrutura
                    ultimoNumeroControle += 1
                    .numeroControle = ultimoNumeroControle
                    .codigoPessoa = codVendedor
                    .nomePessoa = NomeVendedor
                    .codigoCargo = ""
                    ' AbsolutePosition gives the record's ordinal in the bonus recordset, so the
                    ' items read "Integrante: 1", "Integrante: 2", and so on.
                    .descricaoCargo = "Integrante: " & rsParcelasBonificacao.AbsolutePosition
                    ' Percentage of the total commission, rounded to two places, for example a
                    ' Valor_cpc of 250 against valoComissao 1000 gives 25.
                    .porcentual = ArredN(((rsParcelasBonificacao.Fields("Valor_cpc").Value * 100) / valoComissao), 2)
                    .valorComissao = rsParcelasBonificacao.Fields("Valor_cpc").Value
                    .pagamentoDireto = False
                    .tipoLancamento = 1
                    .regraLiberacao = True
                    .sobreRecebimento = False
                    .geraProcessoPgto = True
                    .pertenceEstrutura = True
                    .captador = False
                    .geraComissao = True
                    .codPrimeiroIntegrante = 0
                    .podeAlterarPessoa = False
                    .comissaoParcelamento = New List(Of DadosComissaoParcelamento)

                    ' Every bonus item gets exactly one installment covering 100 percent of its
                    ' value. That installment is tied to the sale installment number and type read
                    ' from the bonus row.
                    comissaoParcela = New DadosComissaoParcelamento
                    comissaoParcela.numeroControle = .numeroControle
                    comissaoParcela.numeroParcela = 1
                    comissaoParcela.porcentualRecebido = 0
                    comissaoParcela.porcentualParcela = 100
                    comissaoParcela.FormaLiberacao = 2

                    comissaoParcela.NumeroParcelaVenda = rsParcelasBonificacao.Fields("NumParc_cpc").Value
                    comissaoParcela.TipoParcela = rsParcelasBonificacao.Fields("TipoPar_cpc").Value
                    comissaoParcela.DescricaoTipoParcela = rsParcelasBonificacao.Fields("Descricao_par").Value

                    .comissaoParcelamento.Add(comissaoParcela)
                    ' The cursor moves inside the With block, before the item is appended; the
                    ' loop ends when the recordset reaches EOF.
                    rsParcelasBonificacao.MoveNext()

                End With
                listadeRetornoGrid.Add(itemEstrutura)
            Loop

            Return listadeRetornoGrid

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The output parameters are written only when exactly one captador row is found; on every
    ''' other path they keep what the caller passed in.
    ''' </summary>
    Public Function ValidaComissaoCaptador(ByVal empresa As Integer, ByVal personalizacoes As String, ByVal numeroComissao As Integer, ByRef codigoPessoa As Integer, ByRef nomePessoa As String, ByRef mensagemRetorno As String, ByRef cpfCnpjPessoa As String) As Boolean
        Dim objCaptadorProduto As New Repositorio.UnidadeDetalhe

        Try

            objCaptadorProduto = Me.ConsultarCaptadoresDosProdutos(empresa, personalizacoes)

            ' A single row means all chosen products point to the same captador, so that person's
            ' code, name and CPF are returned.
            If objCaptadorProduto.RowCount = 1 Then ' Possui captador e a empresa é somente 1.
                codigoPessoa = objCaptadorProduto.DefaultView.Fields("CodPesCapta_udt").Value
                nomePessoa = objCaptadorProduto.DefaultView.Fields("Nome_pes").Value
                cpfCnpjPessoa = objCaptadorProduto.DefaultView.Fields("Cpf_pes").Value
            Else
                ' With no single captador, a positive captador percentage on the commission cannot
                ' be applied, so the caller receives an explanatory message. A zero percentage is
                ' accepted and falls through to True.
                If CDbl(Me.RetornaPorcentagemComissaoCaptador(numeroComissao)) > 0 Then ' Para as outras verificações, é necessário verificar se no cadastro do captador está setado como porcentagem fixa/indicador. Se for 0, é preciso mostrar os captadores dos produtos.

                    mensagemRetorno = "A estrutura da comissão tem o último nível definido como Captador, e foi escolhido:" & vbCrLf &
                        " - Produto não personalizado, ou " & vbCrLf &
                        " - Personalizações sem o Captador cadastrado ou Captadores diferentes. " & vbCrLf &
                        "Portanto, a porcentagem de comissão para o nível Captador deverá ser igual a zero."
                    ' Leaving here returns the Boolean default, False, with mensagemRetorno set.
                    Exit Function

                End If
            End If

            ' Reached both when a single captador was found and when the captador percentage is
            ' zero.
            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
