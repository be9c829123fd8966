' Builds commission distribution lists and picks the default commission model for a sale.
' ConsultarComissaoPadrao selects a model by taking the first row returned by
' ConsultarModelosComissaoPadraoVendedor. ConsultarComissaoVetor then walks a person's hierarchy
' chain upward through CodPesSuper_hqi, recursing before it adds each person, and appends
' DadosComissao entries to a shared ArrayList. The top-level call (blnInicio True) replaces the
' starting person's value with a level aggregate, can add a captador entry, and calls
' RetirarDiferencaValorNoVetorDaComisao to push rounding residue onto the list. Every query is
' concatenated SQL run through LoadSqlRecordset.
Option Strict Off
Option Explicit On

Imports System.IO.Path
Imports UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Pessoas.Services.DTO
Imports UAU.Seguranca.WebService.DTO
Imports UAU.Cobranca.Services.DTO
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAU.TeldeLin.DTO
Imports System.Linq
Imports Newtonsoft.Json
Imports UAU.Dal.Interfaces
Imports UAU.Helpers
Imports UAU.Recebimentos.Services
Imports UAU.Recebimentos.Services.DTO
Imports UAU.Seguranca.Senior
Imports Talledex.UAU.BoletoRegistroOnLine.Requisicoes
Imports UAUADODB

Partial Public Class GerComissao

    ''' <summary>
    ''' Fills vetDados with one DadosComissao per hierarchy member of commission lngNumCom, from
    ''' lngCodPes upward. Callers start with blnInicio True; recursive calls pass False and do not
    ''' forward the captador parameters. The result is True once at least one row has been processed
    ''' and False when lngCodPes has no distribution rows. bytColVetComissao and lngEmpresa/strObra
    ''' are only passed along to the recursion.
    ''' </summary>
    Public Function ConsultarComissaoVetor(lngEmpresa As Long, strObra As String, lngCodPes As Long, lngCodHrq As Long, lngNumCom As Long, blnComCaptador As Boolean, dblValTotalCom As Double, _
        ByRef vetDados As ArrayList, ByRef bytColVetComissao As Byte, ByRef blnInicio As Boolean, primeiroIntegrante As Integer, Optional lngCodPesCapta As Long = 0, _
        Optional strNomePesCapta As String = Nothing, Optional cpfCnpjPesCapta As String = Nothing) As Boolean
        Try
            Dim strSql As String
            Dim dblValComAux As Double
            Dim dblpercAux As Double
            Dim dblPercentTotal As Double
            Dim dados As New DadosComissao


            ' Selects the distribution rows for this person in this commission, joining structure,
            ' member, person and cargo so that each row carries the person's superior, level, name
            ' and cargo description.
            strSql = " SELECT ComissaoDistribuicao.CodHrq_cob, " &
                                            vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab &
                                            "        HierarquiaEstrutura.NumNivel_hqe,                                                                " &
                                            "ComissaoDistribuicao.Valor_cob,                                                                  " &
                                            "ComissaoDistribuicao.Tipo_cob,                                                                   " &
                                            "ComissaoDistribuicao.PgtoDireto_cob,                                                             " &
                                            "ComissaoDistribuicao.GerarProcesso_cob,                                                          " &
                                            "HierarquiaIntegrante.CodPesSuper_hqi,                                                            " &
                                            "HierarquiaEstrutura.CodHrq_hqe,                                                                  " &
                                            "HierarquiaIntegrante.CodCargo_hqi,                                                               " &
                                            "ComissaoDistribuicao.RegraLiberacao_cob,                                                         " &
                                            "ComissaoDistribuicao.GerarComissao_cob,                                                          " &
                                            "Pessoas.nome_pes,                                                                                " &
                                            "Cargos.Descr_cad,                                                                                " &
                                            "ComissaoDistribuicao.CodPrimeiroIntegrante_cob, " &
                                            "HierarquiaEstrutura.PodeAlterar_hqe, " &
                                            "Pessoas.cpf_pes " &
                                            "      FROM   ComissaoDistribuicao                                                                             " &
                                            "INNER JOIN HierarquiaEstrutura                                                                        " &
                                            "ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob                             " &
                                            "AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob                    " &
                                            "INNER JOIN HierarquiaIntegrante                                                                       " &
                                            "ON  HierarquiaIntegrante.CodHrq_hqi = HierarquiaEstrutura.CodHrq_hqe                             " &
                                            "AND HierarquiaIntegrante.CodCargo_hqi = HierarquiaEstrutura.CodCargo_hqe                    " &
                                            "INNER JOIN Pessoas                                                                                    " &
                                            "ON  Pessoas.cod_pes = HierarquiaIntegrante.CodPes_hqi                                       " &
                                            "INNER JOIN Cargos                                                                                     " &
                                            "ON  Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe                                " &
                                            "WHERE  cod_pes =  " & lngCodPes &
                                            "                                                                     AND NumCom_cob = " & lngNumCom &
                                            vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab &
                                            "  "


            Dim strFiltroPrimeiroIntegrante As String

            ' Narrows the rows to the caller's first-member code. If that filter finds nothing,
            ' the query is rerun without it (see below), so primeiroIntegrante acts as a
            ' preference, not a hard restriction.
            strFiltroPrimeiroIntegrante = "        AND CodPrimeiroIntegrante_cob = " & primeiroIntegrante
            Dim obj As New HierarquiaIntegrante
            Dim rst As New UAUADODB.Recordset

            rst = obj.LoadSqlRecordset(strSql & strFiltroPrimeiroIntegrante)

            ' Fallback to all of the person's rows in this commission when none match
            ' primeiroIntegrante.
            If rst.EOF Then
                rst = obj.LoadSqlRecordset(strSql)
            End If

            Do While Not rst.EOF()
                ' Recurses to the superior first, so superiors end up earlier in vetDados than
                ' their subordinates. A superior with no rows makes this call exit, returning
                ' whatever has been assigned so far, which is False until a row of this loop has
                ' been processed.
                If Not (rst.Fields("CodPesSuper_hqi").Value).Equals(DBNull.Value) Then
                    If Not Me.ConsultarComissaoVetor(lngEmpresa, strObra, rst.Fields("CodPesSuper_hqi").Value, lngCodHrq, lngNumCom, blnComCaptador, dblValTotalCom, vetDados, bytColVetComissao, False, primeiroIntegrante) Then
                        Exit Function
                    End If
                End If

                ' The amount returned here is subtracted from the total before any percentage
                ' applies, so percentage shares are taken only from the remainder.
                dblPercentTotal = Me.RetornarValorTotalFixoDistribuicaoComissao(lngNumCom, rst.Fields("CodPrimeiroIntegrante_cob").Value)

                'Se a comissão for em percentual
                If rst.Fields("Tipo_cob").Value = 0 Then
                    ' Tipo_cob 0 means Valor_cob is a percentage. For a total of 10000, a returned
                    ' amount of 1000 and Valor_cob 5, the value is 9000*0.05 = 450.00 and the
                    ' percentage is 450*100/10000 = 4.500000. FormatNumber rounds to 2 and 6
                    ' decimals through a string that converts back implicitly.
                    dblValComAux = FormatNumber((dblValTotalCom - dblPercentTotal) * (CDbl(rst.Fields("Valor_cob").Value) / 100), 2)
                    dblpercAux = FormatNumber(dblValComAux * 100 / dblValTotalCom, 6)
                Else
                    ' Any other Tipo_cob is a fixed amount; only its share of the total is
                    ' derived. For example, 500 of 10000 gives 5.000000.
                    dblValComAux = rst.Fields("Valor_cob").Value
                    dblpercAux = FormatNumber(dblValComAux * 100 / dblValTotalCom, 6)
                End If

                ' Fields for an ordinary hierarchy member: Estrututa 1 and Captador 0. Percentage
                ' and value may be overwritten below for the starting person.
                dados.CodPessoa = CInt(lngCodPes)
                dados.NomePessoa = Trim(rst.Fields("nome_pes").Value)
                dados.DescCargo = Trim(rst.Fields("Descr_cad").Value)
                dados.PercCom = dblpercAux
                dados.ValorCom = dblValComAux
                dados.TipoPgto = CByte(Trim(rst.Fields("PgtoDireto_cob").Value))
                dados.TipoLcto = 0
                dados.CodCargo = Trim(rst.Fields("CodCargo_hqi").Value)
                dados.Recebimento = CByte(Trim(rst.Fields("RegraLiberacao_cob").Value))
                dados.ProcessaPgto = CByte(Trim(rst.Fields("GerarProcesso_cob").Value))
                dados.Estrututa = 1
                dados.Captador = 0
                ' GerarComissao_cob is read as a boolean and stored as 1 or 0.
                dados.GerarComissao = CByte(IIf(rst.Fields("GerarComissao_cob").Value, 1, 0))
                dados.CodPrimeiroIntegrante = CInt(rst.Fields("CodPrimeiroIntegrante_cob").Value)
                dados.PodeAlterarLancamento = CInt(rst.Fields("PodeAlterar_hqe").Value)
                dados.CpfCnpj = rst.Fields("Cpf_pes").Value & ""

                ' Marks success as soon as any row is processed; this value is what an early Exit
                ' Function during a later row would return.
                ConsultarComissaoVetor = True

                ' Only the starting person (top-level call) gets the aggregated value and triggers
                ' the captador entry and the residue adjustment; superiors reached by recursion
                ' take the plain append path below.
                If blnInicio = True Then

                    ' Sums percentage-type and value-type Valor_cob separately over the rows of
                    ' hierarchy lngCodHrq in this commission and first member whose structure
                    ' level is at or above this row's NumNivel_hqe. ISNULL turns an empty sum into
                    ' 0.
                    strSql = "SELECT ISNULL(SUM(CASE  " &
                         "WHEN Comissaodistribuicao.Tipo_cob = 0 " &
                                            "THEN Comissaodistribuicao.Valor_cob " &
                                        " END), 0) AS TotComissaoPercentual, " &
                                        "ISNULL(SUM(CASE  " &
                                        "WHEN Comissaodistribuicao.Tipo_cob = 1 " &
                                            "THEN Comissaodistribuicao.Valor_cob " &
                                        " END), 0) AS TotComissaoValor  " &
                                        "FROM   Comissao  " &
                                        "INNER JOIN Comissaodistribuicao     " &
                                        "ON  Comissaodistribuicao.NumCom_cob = Comissao.Num_com  " &
                                        "INNER JOIN HierarquiaEstrutura      " &
                                        "ON  HierarquiaEstrutura.CodHrq_hqe = Comissaodistribuicao.CodHrq_cob     " &
                                        "AND HierarquiaEstrutura.CodCargo_hqe = Comissaodistribuicao.CodCargo_cob  " &
                                        "WHERE (HierarquiaEstrutura.CodHrq_hqe = " & lngCodHrq & ") AND (Comissao.Num_com = " & lngNumCom & ") AND (CodPrimeiroIntegrante_cob = " & rst.Fields("CodPrimeiroIntegrante_cob").Value & ")" & " AND (HierarquiaEstrutura.NumNivel_hqe >= " & rst.Fields("NumNivel_hqe").Value & ")"


                    'Caso a pessoa, seja um integrante da hierarquia principal e seja a consulta seja para uma hierarquia de captador, traz os valores que ocorreram até a última estrutura, já que o percentual total da comissão
                    'hierarquia de captador pode ser maior que o valor total padrão da comissao
                    If blnComCaptador Then
                        ' With a captador, the highest level of the hierarchy is left out of the
                        ' sum, because that level is added as a separate captador entry below.
                        ' COALESCE makes the cap 0 when the hierarchy has no structure rows.
                        strSql += " AND (HierarquiaEstrutura.NumNivel_hqe < (SELECT COALESCE(MAX(NumNivel_hqe), 0) FROM HierarquiaEstrutura WHERE CodHrq_hqe = " & lngCodHrq & "))"
                    End If

                    ' Without HAVING, an aggregate with no GROUP BY always returns one row. With
                    ' it, no matching rows yields EOF, so nothing is appended for the starting
                    ' person and no residue adjustment runs.
                    strSql += " HAVING COUNT(*) > 0"

                    Dim obj3 As New ComissaoObra
                    Dim rst3 As New UAUADODB.Recordset

                    rst3 = obj3.LoadSqlRecordset(strSql)

                    If Not rst3.EOF Then
                        ' Aggregate value is the percentage sum applied to the remainder plus the
                        ' fixed sum. For a total of 10000, a returned amount of 0, percentages 2+3
                        ' and a fixed sum of 100, this gives 500+100 = 600.00, which is 6.000000%.
                        dblValComAux = FormatNumber(((dblValTotalCom - dblPercentTotal) * (CDbl(rst3.Fields("TotComissaoPercentual").Value) / 100)) + CDbl(rst3.Fields("TotComissaoValor").Value), 2)
                        dblpercAux = FormatNumber(dblValComAux * 100 / dblValTotalCom, 6)

                        dados.PercCom = dblpercAux
                        dados.ValorCom = dblValComAux

                        ' Appends at the end, after any superiors already added by the recursion.
                        vetDados.Insert(vetDados.Count, dados)

                        ' Adds a separate captador entry built from the hierarchy's highest level;
                        ' it is skipped if that level has no row for this commission and first
                        ' member.
                        If blnComCaptador Then
                            'Caso tenha os dados do captador, busca os valores que ocorreram com ele
                            strSql = " SELECT HierarquiaEstrutura.CodHrq_hqe, " &
                                    " HierarquiaEstrutura.NumNivel_hqe, ComissaoDistribuicao.Valor_cob, " &
                                    "        ComissaoDistribuicao.PgtoDireto_cob, ComissaoDistribuicao.GerarProcesso_cob, HierarquiaEstrutura.CodHrq_hqe, HierarquiaEstrutura.CodCargo_hqe, " &
                                    "        ComissaoDistribuicao.RegraLiberacao_cob, ComissaoDistribuicao.GerarComissao_cob, Cargos.Descr_cad, ComissaoDistribuicao.Tipo_cob, ComissaoDistribuicao.CodPrimeiroIntegrante_cob, " &
                                    "        HierarquiaEstrutura.PodeAlterar_hqe " &
                                    "    FROM   HierarquiaEstrutura " &
                                    "    INNER JOIN ComissaoDistribuicao " &
                                    "        ON  ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe " &
                                    "        AND ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe " &
                                    "    INNER JOIN Cargos " &
                                    "        ON  HierarquiaEstrutura.CodCargo_hqe = Cargos.Cod_cad " &
                                    " WHERE (HierarquiaEstrutura.CodHrq_hqe = " & lngCodHrq & ") AND (ComissaoDistribuicao.NumCom_cob = " & lngNumCom & ") AND (ComissaoDistribuicao.CodPrimeiroIntegrante_cob = " & rst.Fields("CodPrimeiroIntegrante_cob").Value & ")" &
                                    " AND (HierarquiaEstrutura.NumNivel_hqe = (SELECT MAX(NumNivel_hqe)" &
                                    " FROM HierarquiaEstrutura WHERE CodHrq_hqe = " & lngCodHrq & "))"

                            Dim obj4 As New HierarquiaEstrutura
                            Dim rst4 As New UAUADODB.Recordset

                            rst4 = obj4.LoadSqlRecordset(strSql)

                            If Not rst4.EOF Then
                                ' Same percentage and fixed-amount rules as for the members above,
                                ' applied to the captador's distribution row.
                                If rst4.Fields("Tipo_cob").Value = 0 Then
                                    dblValComAux = FormatNumber((dblValTotalCom - dblPercentTotal) * (CDbl(rst4.Fields("Valor_cob").Value) / 100), 2)
                                    dblpercAux = FormatNumber(dblValComAux * 100 / dblValTotalCom, 6)
                                Else
                                    dblValComAux = rst4.Fields("Valor_cob").Value
                                    dblpercAux = FormatNumber(dblValComAux * 100 / dblValTotalCom, 6)
                                End If

                                Dim dadosCapta As New DadosComissao
                                dadosCapta.CodPessoa = CInt(lngCodPesCapta)
                                ' Comparing Nothing with "" is True in VB, so both a missing and
                                ' an empty name fall back to "CAPTADOR".
                                dadosCapta.NomePessoa = CStr(IIf(strNomePesCapta = "", "CAPTADOR", strNomePesCapta))
                                dadosCapta.DescCargo = Trim(rst4.Fields("Descr_cad").Value)
                                dadosCapta.PercCom = dblpercAux
                                dadosCapta.ValorCom = dblValComAux
                                dadosCapta.TipoPgto = CByte(rst4.Fields("PgtoDireto_cob").Value)
                                dadosCapta.TipoLcto = 0
                                dadosCapta.CodCargo = rst4.Fields("CodCargo_hqe").Value
                                dadosCapta.Recebimento = CByte(rst4.Fields("RegraLiberacao_cob").Value)
                                dadosCapta.ProcessaPgto = CByte(rst4.Fields("GerarProcesso_cob").Value)
                                dadosCapta.Estrututa = 1
                                ' Captador 1 distinguishes this entry from hierarchy members.
                                ' CodPessoa and CpfCnpj come from the caller's parameters, not
                                ' from the database.
                                dadosCapta.Captador = 1
                                dadosCapta.GerarComissao = CByte(IIf(rst4.Fields("GerarComissao_cob").Value, 1, 0))
                                dadosCapta.CodPrimeiroIntegrante = CInt(rst4.Fields("CodPrimeiroIntegrante_cob").Value)
                                dadosCapta.PodeAlterarLancamento = CInt(rst4.Fields("PodeAlterar_hqe").Value)
                                dadosCapta.CpfCnpj = cpfCnpjPesCapta

                                vetDados.Insert(vetDados.Count, dadosCapta)

                            End If
                        End If

                        'Necessário adicionar neste lugar o código que tira a diferença 

                        Me.RetirarDiferencaValorNoVetorDaComisao(vetDados, dblValTotalCom)
                    End If

                Else
                    ' Both branches of the IIf equal vetDados.Count, so this always appends to the
                    ' end of the list.
                    vetDados.Insert(IIf(vetDados.Count = 0, 0, vetDados.Count), dados)

                End If

                rst.MoveNext()
            Loop
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Makes the list's values add up to dblValTotalCom and its percentages to 100. It subtracts
    ''' every entry from both totals and adds the rounded residue to the last entry that has a
    ''' positive value. For a total of 1000 split 333.33 three ways, the residue 0.01 goes to the
    ''' last entry (333.34), and 100 - 3*33.333000 adds 0.001 to its percentage.
    ''' </summary>
    Private Sub RetirarDiferencaValorNoVetorDaComisao(ByRef vetDados As ArrayList, dblValTotalCom As Double)
        'Necessário que seja tratado qualquer diferença existe entre o valor a pagar e o valor total digitado para ser gerada a comissao
        Try
            Dim dblDiferencaValor As Double
            Dim dblDiferencaPerc As Double

            ' The starting residues are the full total and 100%, so an empty list leaves both
            ' unchanged and the loop below has nothing to adjust.
            dblDiferencaValor = dblValTotalCom
            dblDiferencaPerc = 100

            Dim dadosAux As New DadosComissao

            'Primeiro popula o vetor de modelo de comissao com os valores caso exista
            For i As Integer = 0 To vetDados.Count - 1
                dadosAux = CType(vetDados.Item(i), DadosComissao)
                dblDiferencaValor = dblDiferencaValor - dadosAux.ValorCom
                dblDiferencaPerc = dblDiferencaPerc - dadosAux.PercCom
            Next

            ' Any nonzero residue triggers the adjustment, including floating-point noise;
            ' Math.Round then reduces such noise to an addition of zero.
            If CDbl(Format(dblDiferencaValor, "")) <> 0 Or CDbl(Format(dblDiferencaPerc, "")) <> 0 Then

                ' Walks backwards so the residue lands on the entry nearest the end. Entries with
                ' ValorCom 0 or less are never changed, and if none is positive the list stays as
                ' it was.
                For i As Integer = vetDados.Count - 1 To 0 Step -1

                    dadosAux = CType(vetDados.Item(i), DadosComissao)

                    If dadosAux.ValorCom > 0 Then
                        dadosAux.ValorCom += Math.Round(dblDiferencaValor, 2)
                        dadosAux.PercCom += Math.Round(dblDiferencaPerc, 6)
                        ' Stores the adjusted item back at the same index before stopping, so
                        ' exactly one entry absorbs the whole residue.
                        vetDados.Item(i) = dadosAux
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Retorna o número da comissão relacionada com a obra, vendedor, data e produto desejados
    Public Function ConsultarComissaoPadrao(empresa As Int16, obra As String, ByRef descricaoComissao As String, codVendedor As Integer, ByRef codHierarq As Integer, dataVenda As String,
                                            faixaParcelamento As Integer, filtroProduto As String, filtroUnidade As String) As Integer
        ' Returns the highest-priority model's Num_com, setting descricaoComissao and codHierarq
        ' from that same first row.
        Dim obj As New Comissao()
        Dim strSql As New StringBuilder()
        Dim rst As New UAUADODB.Recordset()

        Try
            'Buscando os modelos de comissão associados ao vendedor na ordem: modelo excepcional, empresa/obra, datainicio e datatermino,, faixa de parcelamento, produto e unidade
            rst = ConsultarModelosComissaoPadraoVendedor(empresa, obra, codVendedor, dataVenda, faixaParcelamento, filtroProduto, filtroUnidade)

            ' Only the first row is used; the ORDER BY of the model query defines which model
            ' wins.
            If Not rst.EOF Then
                descricaoComissao = rst.Fields("Descr_com").Value
                codHierarq = rst.Fields("CodHrq_cob").Value

                Return CInt(rst.Fields("Num_com").Value)
            End If

            ' 0 means no model matched; the ByRef outputs are then left as the caller passed them.
            Return 0

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'Consulta os modelos de comissão para o vendedor passado
    Public Function ConsultarModelosComissaoPadraoVendedor(empresa As Int16, obra As String, codVendedor As Integer, dataVenda As String,
                                            faixaParcelamento As Integer, filtroProduto As String, filtroUnidade As String) As UAUADODB.Recordset

        ' Returns every active model the seller qualifies for, ordered by priority. Optional
        ' criteria either match exactly or match models that leave that criterion blank (NULL).
        Dim obj As New Comissao()
        Dim strSql As New StringBuilder()

        Try
            ' DISTINCT still returns one row per product and unit of a model, because those
            ' columns are selected from the LEFT JOINs.
            strSql.AppendLine("SELECT DISTINCT Comissao.Num_com, Comissao.Descr_com, ComissaoDistribuicao.CodHrq_cob, Comissao.Excepcional_com, ")
            strSql.AppendLine("    ComissaoObra.Empresa_cob, Comissao.DataInicio_com, ComissaoProduto.NumProd_cpr, ComissaoUnidadePer.NumPerUnid_cup, Comissao.FaixaInicial_com, ")
            ' Turns the 0/1 flags into display text.
            strSql.AppendLine("    CASE Comissao.Excepcional_com WHEN 0 THEN '0 - Não' WHEN 1 THEN '1 - Sim' END AS Excepcional, ")
            strSql.AppendLine("    CASE Comissao.ValidarTotComissao_com WHEN 0 THEN '0 - Não' WHEN 1 THEN '1 - Sim' END AS ValidarTotComissao_com ")
            strSql.AppendLine("FROM   Comissao ")
            strSql.AppendLine("INNER JOIN ComissaoDistribuicao ")
            strSql.AppendLine("    ON  ComissaoDistribuicao.NumCom_cob = Comissao.Num_com ")
            strSql.AppendLine("INNER JOIN HierarquiaEstrutura")
            strSql.AppendLine("    ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob ")
            strSql.AppendLine("    AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob ")
            strSql.AppendLine("INNER JOIN Hierarquia ")
            strSql.AppendLine("    ON  Hierarquia.Cod_hrq = HierarquiaEstrutura.CodHrq_hqe ")
            strSql.AppendLine("INNER JOIN HierarquiaIntegrante ")
            strSql.AppendLine("     ON  HierarquiaIntegrante.CodHrq_hqi = HierarquiaEstrutura.CodHrq_hqe ")
            strSql.AppendLine("     AND HierarquiaIntegrante.CodCargo_hqi = HierarquiaEstrutura.CodCargo_hqe ")
            strSql.AppendLine("LEFT JOIN ComissaoObra ")
            strSql.AppendLine("    ON  ComissaoObra.NumCom_cob = Comissao.Num_com ")
            strSql.AppendLine("LEFT JOIN ComissaoProduto ")
            strSql.AppendLine("    ON  ComissaoProduto.NumCom_cpr = Comissao.Num_com ")
            strSql.AppendLine("LEFT JOIN ComissaoUnidadePer")
            strSql.AppendLine("    ON  ComissaoUnidadePer.NumCom_cup = Comissao.Num_com ")
            ' AtInat_com 0 keeps only the models this query treats as active.
            strSql.AppendLine(String.Format("WHERE AtInat_com = {0}", 0))

            ' Multi-level hierarchies apply only when the seller is a member of them; other
            ' hierarchies match any seller.
            strSql.AppendLine(String.Format(" AND ((MultiNiveis_hrq = 1 AND CodPes_hqi = {0}) OR " &
                                            " (MultiNiveis_hrq = 0)) ", codVendedor))

            ' Matches models bound to this company and obra or models bound to none. Single quotes
            ' in obra are doubled because the value goes straight into the SQL text.
            strSql.AppendLine(String.Format("AND ( (Empresa_cob = {0} AND Obra_cob = '{1}')", empresa, Replace(obra, "'", "''")))
            strSql.AppendLine("    OR (Empresa_cob IS NULL AND Obra_cob IS NULL)) ")

            ' An empty dataVenda adds no date filter at all, so models of any validity period
            ' match.
            If Not String.IsNullOrEmpty(dataVenda) Then
                ' The formatted date is inserted without added quotes, so FormatarDataBD has to
                ' produce a complete SQL date literal.
                strSql.AppendLine(String.Format(" AND (({0} BETWEEN DataInicio_com AND DataTermino_com) ", MetodosGerais.FormatarDataBD(CDate(dataVenda), False)))
                strSql.AppendLine(" OR (Datainicio_com IS NULL AND DataTermino_com IS NULL)) ")
            End If

            ' A range of 0 or less matches only models without an installment range, never ranged
            ' ones.
            If (faixaParcelamento > 0) Then
                strSql.AppendLine(String.Format(" AND (({0} BETWEEN FaixaInicial_com AND FaixaFinal_com) ", faixaParcelamento))
                strSql.AppendLine("    OR (FaixaInicial_com IS NULL AND FaixaFinal_com IS NULL)) ")
            Else
                strSql.AppendLine(" AND ((FaixaInicial_com IS NULL AND FaixaFinal_com IS NULL)) ")
            End If

            ' filtroProduto is inserted as a raw SQL predicate, so it must already be valid SQL
            ' over NumProd_cpr. When it is empty, only models without products match.
            If Not String.IsNullOrEmpty(filtroProduto) Then
                strSql.AppendLine(String.Format(" AND (({0}) OR (NumProd_cpr IS NULL))", filtroProduto))
            Else
                strSql.AppendLine(" AND (NumProd_cpr IS NULL)")
            End If

            ' filtroUnidade works like filtroProduto, but on NumPerUnid_cup.
            If Not String.IsNullOrEmpty(filtroUnidade) Then
                strSql.AppendLine(String.Format(" AND (({0}) OR (NumPerUnid_cup IS NULL) )", filtroUnidade))
            Else
                strSql.AppendLine(" AND (NumPerUnid_cup IS NULL)")
            End If

            ' Priority order: exceptional models first, then the latest start date, then specific
            ' ones before generic ones, because SQL Server sorts NULL lowest and DESC places those
            ' rows last.
            strSql.AppendLine("ORDER BY  Comissao.Excepcional_com DESC, Comissao.DataInicio_com DESC, ComissaoObra.Empresa_cob DESC, ")
            strSql.AppendLine(" Comissao.FaixaInicial_com DESC, ComissaoProduto.NumProd_cpr DESC, ComissaoUnidadePer.NumPerUnid_cup DESC ")

            Return obj.LoadSqlRecordset(strSql.ToString())

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
