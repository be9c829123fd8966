' Computes commission amounts for a sale and reads commission-distribution structures as
' recordsets. The two query methods build T-SQL text with the model number written into it, run it
' through ComissaoDistribuicao.LoadSqlRecordset, and return rows carrying an Id and an IdParent
' column. The calculation methods share one path: load the commission model by key to get
' NumCfc_com, load that calculation form's instalment rules through the private Preencher helpers,
' then either validate and sum per-instalment commission or apply a percentage to the contract
' value less excluded instalments, and in some cases add the fixed distribution total. Every
' method catches and rethrows exceptions unchanged.
Imports System.Text
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Comissao
Imports UAUADODB


Namespace Gerenciadores
    Partial Public Class GerComissoes
        Implements IDisposable

        ''' <summary>
        ''' Returns the stored distribution rows of one commission model, split into a level-1
        ''' branch and a branch for deeper hierarchy levels, joined by UNION ALL inside the derived
        ''' table Distribuicao. Level-1 rows get a NULL IdParent. Each deeper row's IdParent is its
        ''' own position (1, 2, …) among the deeper rows, ordered by level and then by first member,
        ''' computed within that branch only.
        ''' </summary>
        Public Function ConsultarDistribuicaoMultinivel(numModelo As Integer) As Recordset
            Dim sql = New StringBuilder
            Dim rps = New ComissaoDistribuicao
            Try
                ' The outer ROW_NUMBER numbers rows across both branches; because it orders by
                ' NumNivel_hqe first, level-1 rows always take the lowest Ids.
                sql.AppendLine("SELECT ROW_NUMBER() OVER(ORDER BY NumNivel_hqe, CodPrimeiroIntegrante_cob) AS Id,")
                sql.AppendLine("Distribuicao.IdParent, Distribuicao.CodHrq_cob, Distribuicao.CodCargo_cob, Distribuicao.NumCom_cob, Distribuicao.Tipo_cob,")
                sql.AppendLine("Distribuicao.GerarProcesso_cob, Distribuicao.PgtoDireto_cob, Distribuicao.GerarComissao_cob, Distribuicao.RegraLiberacao_cob,")
                sql.AppendLine("Distribuicao.Valor_cob, Distribuicao.NumNivel_hqe, Distribuicao.Descr_cad, Distribuicao.CodPrimeiroIntegrante_cob, ")
                ' Parcelamento counts the ComissaoParcelamento rows that match the same hierarchy,
                ' cargo, model and first member, giving 0 when none exist.
                sql.AppendLine("(")
                sql.AppendLine("    SELECT COUNT(*) AS Total")
                sql.AppendLine("    FROM   ComissaoParcelamento")
                sql.AppendLine("    WHERE  CodHrq_cop           = CodHrq_cob")
                sql.AppendLine("          AND CodCargo_cop     = CodCargo_cob")
                sql.AppendLine("          AND NumCom_cop       = NumCom_cob")
                sql.AppendLine("          AND CodPrimeiroIntegrante_cop = CodPrimeiroIntegrante_cob")
                sql.AppendLine(")  AS Parcelamento")
                sql.AppendLine("FROM   (")
                sql.AppendLine("    SELECT NULL  AS IdParent,")
                sql.AppendLine("    ComissaoDistribuicao.*,")
                sql.AppendLine("    HierarquiaEstrutura.NumNivel_hqe,")
                ' Descr_cad is a person's name only when more than one distribution row shares
                ' this hierarchy, cargo and model; within this branch the level is always 1
                ' because of the join filter, so a count of 2 or more yields Pessoas.nome_pes and
                ' a count of 1 yields the cargo description.
                sql.AppendLine("    CASE ")
                sql.AppendLine("           WHEN (")
                sql.AppendLine("                    SELECT COUNT(*) AS QtdePrimeiroIntegrante")
                sql.AppendLine("                    FROM   ComissaoDistribuicao AS cd")
                sql.AppendLine("                    WHERE  cd.CodHrq_cob = ComissaoDistribuicao.CodHrq_cob")
                sql.AppendLine("                           AND cd.CodCargo_cob = ComissaoDistribuicao.CodCargo_cob")
                sql.AppendLine("                           AND cd.NumCom_cob = ComissaoDistribuicao.NumCom_cob")
                sql.AppendLine("                ) > 1 THEN CASE ")
                sql.AppendLine("                                WHEN HierarquiaEstrutura.NumNivel_hqe = 1 THEN Pessoas.nome_pes")
                sql.AppendLine("                                ELSE Cargos.Descr_cad")
                sql.AppendLine("                           END")
                sql.AppendLine("           ELSE Cargos.Descr_cad")
                sql.AppendLine("      END   AS Descr_cad")
                sql.AppendLine("FROM   ComissaoDistribuicao")
                sql.AppendLine("      INNER JOIN HierarquiaEstrutura")
                sql.AppendLine("           ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob")
                sql.AppendLine("           AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob")
                sql.AppendLine("           AND HierarquiaEstrutura.NumNivel_hqe = 1")
                ' Being an inner join, a level-1 distribution row whose first member has no
                ' Pessoas record is dropped from the result.
                sql.AppendLine("      INNER JOIN Pessoas")
                sql.AppendLine("           ON  Pessoas.cod_pes = ComissaoDistribuicao.CodPrimeiroIntegrante_cob")
                sql.AppendLine("      INNER JOIN Cargos")
                sql.AppendLine("           ON  Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe")
                ' The model number is written into the text as an integer, and the same value must
                ' filter both branches so both halves describe one model.
                sql.AppendLine($"WHERE  NumCom_cob = {numModelo}")
                ' UNION ALL matches columns by position, so both branches must list IdParent, the
                ' ComissaoDistribuicao columns, NumNivel_hqe and Descr_cad in exactly this order.
                sql.AppendLine("UNION ALL")
                sql.AppendLine("SELECT ROW_NUMBER() OVER(")
                sql.AppendLine("          ORDER BY HierarquiaEstrutura.NumNivel_hqe,")
                sql.AppendLine("          ComissaoDistribuicao.CodPrimeiroIntegrante_cob")
                sql.AppendLine("      ) AS IdParent,")
                sql.AppendLine("      ComissaoDistribuicao.*,")
                sql.AppendLine("      HierarquiaEstrutura.NumNivel_hqe,")
                sql.AppendLine("      Cargos.Descr_cad")
                sql.AppendLine("FROM   ComissaoDistribuicao")
                sql.AppendLine("      INNER JOIN HierarquiaEstrutura")
                sql.AppendLine("           ON  HierarquiaEstrutura.CodHrq_hqe = ComissaoDistribuicao.CodHrq_cob")
                sql.AppendLine("           AND HierarquiaEstrutura.CodCargo_hqe = ComissaoDistribuicao.CodCargo_cob")
                sql.AppendLine("           AND HierarquiaEstrutura.NumNivel_hqe > 1")
                sql.AppendLine("      INNER JOIN Cargos")
                sql.AppendLine("           ON  Cargos.Cod_cad = HierarquiaEstrutura.CodCargo_hqe")
                sql.AppendLine($"WHERE  NumCom_cob = {numModelo}")
                sql.AppendLine(")  AS Distribuicao")


                Return rps.LoadSqlRecordset(sql.ToString)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds a default distribution for a model from the hierarchy's members instead of stored
        ''' values. NumCom, Valor, Tipo and RegraLiberacao are fixed at 0 and the three flags and
        ''' Parcelamento at 1, so the column set matches ConsultarDistribuicaoMultinivel plus
        ''' CodPes_hqi and callers can read both results the same way.
        ''' </summary>
        Public Function ConsultarComissaoDistribuicaoParaMultinivel(numModelo As Integer) As UAUADODB.Recordset
            Dim sql = New StringBuilder
            Dim rps = New ComissaoDistribuicao
            Try
                ' Id is ordered by level only, so rows on the same level may be numbered in any
                ' order.
                sql.AppendLine("SELECT ROW_NUMBER() OVER(ORDER BY EstruturaMultinivel.NumNivel_hqe) AS Id,")
                sql.AppendLine("       EstruturaMultinivel.IdParent,")
                sql.AppendLine("       EstruturaMultinivel.CodPes_hqi,")
                sql.AppendLine("       EstruturaMultinivel.Descr_cad,")
                sql.AppendLine("       EstruturaMultinivel.CodHrq_cob,")
                sql.AppendLine("       EstruturaMultinivel.CodCargo_cob,")
                sql.AppendLine("       EstruturaMultinivel.NumNivel_hqe,")
                sql.AppendLine("       EstruturaMultinivel.CodPrimeiroIntegrante_cob,")
                sql.AppendLine("       0  AS NumCom_cob,")
                sql.AppendLine("       0  AS Valor_cob,")
                sql.AppendLine("       0  AS Tipo_cob,")
                sql.AppendLine("       1  AS GerarProcesso_cob,")
                sql.AppendLine("       1  AS PgtoDireto_cob,")
                sql.AppendLine("       1  AS GerarComissao_cob,")
                sql.AppendLine("       0  AS RegraLiberacao_cob,")
                sql.AppendLine("       1  AS Parcelamento")
                sql.AppendLine("FROM   (")
                ' Top branch: one row per member with no superior (CodPesSuper_hqi NULL) whose
                ' hierarchy and cargo have a distribution row for the model; the member is its own
                ' first member and the person's name becomes Descr_cad.
                sql.AppendLine("           SELECT NULL                    AS IdParent,")
                sql.AppendLine("                  CodPes_hqi,")
                sql.AppendLine("                 Pessoas.nome_pes        AS Descr_cad,")
                sql.AppendLine("                  HierarquiaIntegrante.CodHrq_hqi AS CodHrq_cob,")
                sql.AppendLine("                  HierarquiaIntegrante.CodCargo_hqi AS CodCargo_cob,")
                sql.AppendLine("                 HierarquiaEstrutura.NumNivel_hqe,")
                sql.AppendLine("                  HierarquiaIntegrante.CodPes_hqi AS CodPrimeiroIntegrante_cob")
                sql.AppendLine("           FROM   HierarquiaIntegrante")
                sql.AppendLine("                  INNER JOIN Pessoas")
                sql.AppendLine("                       ON  Pessoas.cod_pes = HierarquiaIntegrante.CodPes_hqi")
                sql.AppendLine("                  INNER JOIN HierarquiaEstrutura")
                sql.AppendLine("                       ON  HierarquiaEstrutura.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi")
                sql.AppendLine("                       AND HierarquiaEstrutura.CodCargo_hqe = HierarquiaIntegrante.CodCargo_hqi")
                sql.AppendLine("                  INNER JOIN ComissaoDistribuicao")
                sql.AppendLine("                       ON  ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe")
                sql.AppendLine("                       AND ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe")
                sql.AppendLine($"           WHERE  NumCom_cob = {numModelo}")
                sql.AppendLine("                  AND CodPesSuper_hqi IS     NULL ")
                sql.AppendLine("           UNION ALL")
                ' Second branch: for every top member, one row per cargo above level 1 in that
                ' member's hierarchy that has a distribution row for the model. CodPes_hqi is
                ' NULL, the description comes from Cargos, and the first member stays the top
                ' member.
                sql.AppendLine("           SELECT ROW_NUMBER() OVER(")
                sql.AppendLine("                     ORDER BY abaixo.numnivel_hqe,")
                sql.AppendLine("                      HierarquiaIntegrante.CodPes_hqi")
                sql.AppendLine("                  )             AS IdParent,")
                sql.AppendLine("                  NULL          AS CodPes_hqi,")
                sql.AppendLine("                  Cargos.Descr_cad,")
                sql.AppendLine("                  HierarquiaIntegrante.CodHrq_hqi AS CodHrq_cob,")
                sql.AppendLine("                  abaixo.Cargo  AS CodCargo_cob,")
                sql.AppendLine("                  abaixo.numnivel_hqe,")
                sql.AppendLine("                  HierarquiaIntegrante.CodPes_hqi AS CodPrimeiroIntegrante_cob")
                sql.AppendLine("           FROM   HierarquiaIntegrante")
                sql.AppendLine("                  INNER JOIN HierarquiaEstrutura")
                sql.AppendLine("                       ON  HierarquiaEstrutura.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi")
                sql.AppendLine("                       AND HierarquiaEstrutura.CodCargo_hqe = HierarquiaIntegrante.CodCargo_hqi")
                ' The derived table abaixo lists the hierarchy's cargos above level 1 that appear
                ' in the model's distribution, and it joins on the hierarchy alone. A top member
                ' therefore receives a row for each such cargo.
                sql.AppendLine("                  INNER JOIN (")
                sql.AppendLine("                           SELECT Cargo,")
                sql.AppendLine("                                  numnivel_hqe,")
                sql.AppendLine("                                  CodHrq_hqe")
                sql.AppendLine("                           FROM   (")
                sql.AppendLine("                                      SELECT HierarquiaEstrutura.*")
                sql.AppendLine("                                      FROM   HierarquiaEstrutura")
                sql.AppendLine("                                             INNER JOIN ComissaoDistribuicao")
                sql.AppendLine("                                                  ON  ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe")
                sql.AppendLine("                                                  AND ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe")
                sql.AppendLine($"                                      WHERE  NumCom_cob = {numModelo}")
                sql.AppendLine("                                             AND NumNivel_hqe > 1")
                sql.AppendLine("                                  ) AS p ")
                ' UNPIVOT over the single column CodCargo_hqe only renames it to Cargo; rows whose
                ' CodCargo_hqe is NULL are removed, as UNPIVOT drops NULL values.
                sql.AppendLine("                                  UNPIVOT(Cargo FOR [Valor] IN (CodCargo_hqe)) AS Z")
                sql.AppendLine("                       )        AS abaixo")
                sql.AppendLine("                       ON  abaixo.CodHrq_hqe = HierarquiaIntegrante.CodHrq_hqi")
                sql.AppendLine("                  INNER JOIN Cargos")
                sql.AppendLine("                       ON  abaixo.Cargo = Cargos.Cod_cad")
                ' This join ties the top member's own hierarchy and cargo to the model, so a top
                ' member yields deeper rows only when its own cargo is in the distribution;
                ' several matching distribution rows repeat the rows.
                sql.AppendLine("                  INNER JOIN ComissaoDistribuicao")
                sql.AppendLine("                       ON  ComissaoDistribuicao.CodCargo_cob = HierarquiaEstrutura.CodCargo_hqe")
                sql.AppendLine("                       AND ComissaoDistribuicao.CodHrq_cob = HierarquiaEstrutura.CodHrq_hqe")
                sql.AppendLine($"           WHERE  NumCom_cob = {numModelo}")
                sql.AppendLine("                  AND HierarquiaIntegrante.CodPesSuper_hqi IS NULL")
                sql.AppendLine("      )  AS EstruturaMultinivel")

                Return rps.LoadSqlRecordset(sql.ToString)
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Returns True only when the model's calculation form exists and its Tipo_cfc equals
        ''' FormaCalculo.ValorFixo. An empty recordset gives False, and only the first row is
        ''' examined.
        ''' </summary>
        Public Function FormaCalculoModeloComissaoEhValorFixo(modeloComissao As Integer) As Boolean
            Dim rsContrato = New Recordset
            Dim compGerComissao = New Comp.GerComissao()
            Try
                rsContrato = compGerComissao.ConsultarFormaDeCalculoDoModeloComissao(modeloComissao)

                ' AndAlso keeps Fields from being read on an empty recordset; a NULL Tipo_cfc
                ' makes CInt throw, and the exception is rethrown.
                If Not rsContrato.EOF AndAlso CInt(rsContrato.Fields.Item("Tipo_cfc").Value) = FormaCalculo.ValorFixo Then
                    Return True
                End If

                Return False

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same check as the fixed-value test, but against FormaCalculo.ParcelaDetalhadaContrato;
        ''' no row returns False.
        ''' </summary>
        Public Function FormaCalculoModeloComissaoEhParcelasContrato(modeloComissao As Integer) As Boolean
            Dim rsContrato = New Recordset
            Dim compGerComissao = New Comp.GerComissao()
            Try
                rsContrato = compGerComissao.ConsultarFormaDeCalculoDoModeloComissao(modeloComissao)

                If Not rsContrato.EOF AndAlso CInt(rsContrato.Fields.Item("Tipo_cfc").Value) = FormaCalculo.ParcelaDetalhadaContrato Then
                    Return True
                End If

                Return False

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Commission for the per-instalment form when the sale exists only as a sales model. The
        ''' model's contract instalments are generated for valorVenda and dataVenda, the stored form
        ''' supplies the per-instalment rules, and a validation message that is not empty returns 0
        ''' with the message left in msgValidacao.
        ''' </summary>
        Public Function CalcularValorComissaoFormaParcelasContratoAPartirDoModeloVendas(modeloVendas As Integer,
                                                                                        dataVenda As Date, valorVenda As Double, codModeloComissao As Integer,
                                                                                        adicionarValorFixo As String, codVendedor As Integer,
                                                                                        ByRef msgValidacao As String) As Double

            Dim compGerModeloVenda = New Comp.GerModeloVenda
            Dim rsParcelas = New Recordset
            Try
                ' This early return leaves msgValidacao exactly as the caller passed it.
                If modeloVendas = 0 Then Return 0

                Dim modelo As ModeloVenda = compGerModeloVenda.ConsultarModeloVendaPorChave(modeloVendas)
                ' Only the contract-type instalment group is generated, so the rules are checked
                ' against contract instalments alone.
                Dim grupoParcelas As List(Of DTOAssistenteVendaGrupoParcela) = Me.PreencherGrupoParcelasModelo(modeloVendas, Comp.Enumeradores.TipoParcelamentoModeloVenda.Contrato, valorVenda, dataVenda)
                Dim parcelas = GerarParcelamentoModeloVendas(grupoParcelas, modelo, valorVenda)

                Dim numFormaCalculo As Integer
                ' The repository is only used to read the form number; Using disposes it before
                ' the rules are loaded.
                Using modeloComissao As New Repositorio.Comissao
                    modeloComissao.LoadByPrimaryKey(codModeloComissao)
                    numFormaCalculo = modeloComissao.NumCfc_com
                End Using
                Dim parcelasCalculo = PreencherParcelasParaCalculoComissao(numFormaCalculo)

                ' A result that is empty or Nothing means every instalment required by the rules
                ' was found; any other text stops the calculation.
                msgValidacao = ValidarExistenciaParcelasNoContrato(parcelasCalculo, parcelas)

                If Not String.IsNullOrEmpty(msgValidacao) Then
                    Return 0
                End If

                Dim valorComissaoContrato = CalcularValorComissaoParcelasContrato(parcelas, parcelasCalculo)

                ' adicionarValorFixo is a String tested as a Boolean, so VB converts it at run
                ' time; "True" or "False" work, numeric text converts by value (nonzero is True),
                ' and other text throws InvalidCastException.
                If adicionarValorFixo Then
                    Using compGerComissao As New Comp.GerComissao
                        ' The first member is resolved from the model and vendor before the fixed
                        ' total is read for it; the same GerComissao instance serves both calls
                        ' and is disposed afterwards.
                        valorComissaoContrato += compGerComissao.RetornarValorTotalFixoDistribuicaoComissao(codModeloComissao, compGerComissao.RetornarCodPrimeiroIntegrante(codModeloComissao, codVendedor))
                    End Using
                End If
                Return valorComissaoContrato
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Percentage variant for a sale that exists only as a sales model. Commission uses the
        ''' percentage passed in, not one stored on the form, and no instalment validation runs; the
        ''' stored form only supplies the instalments to exclude.
        ''' </summary>
        Public Function CalcularValorComissaoFormaPercentualContratoAPartirDoModeloVendas(modeloVendas As Integer, dataVenda As Date, valorVenda As Double,
                                                                                          codModeloComissao As Integer, adicionarValorFixo As String,
                                                                                          codVendedor As Integer, percentualComissao As Double) As Double
            Dim compGerModeloVenda = New Comp.GerModeloVenda
            Try
                If modeloVendas = 0 Then Return 0

                Dim modelo = compGerModeloVenda.ConsultarModeloVendaPorChave(modeloVendas)
                Dim grupoParcelas = Me.PreencherGrupoParcelasModelo(modeloVendas, Comp.Enumeradores.TipoParcelamentoModeloVenda.Contrato, valorVenda, dataVenda)
                Dim parcelas = GerarParcelamentoModeloVendas(grupoParcelas, modelo, valorVenda)

                Dim numFormaCalculo As Integer

                ' An in-memory form of type PercentualValorContrato carries the caller's
                ' percentage, so CalcularValorComissaoValorContrato applies it as a percentage of
                ' contract value.
                Dim formaCalculoComissao = New DTOComissaoFormaCalculo() With {
                        .Valor_cfc = percentualComissao,
                        .Tipo_cfc = Comp.Enumeradores.FormaCalculo.PercentualValorContrato
                    }

                Using modeloComissao As New Repositorio.Comissao
                    modeloComissao.LoadByPrimaryKey(codModeloComissao)
                    numFormaCalculo = modeloComissao.NumCfc_com
                End Using

                ' The exclusion rules come from the model's stored form even though the percentage
                ' does not.
                Dim parcelasADesconsiderar = PreencherParcelasADesconsiderar(numFormaCalculo)
                Dim valorComissaoContrato As Double = CalcularValorComissaoValorContrato(parcelas, formaCalculoComissao, parcelasADesconsiderar)
                If adicionarValorFixo Then
                    Using compGerComissao As New Comp.GerComissao
                        valorComissaoContrato += compGerComissao.RetornarValorTotalFixoDistribuicaoComissao(codModeloComissao, compGerComissao.RetornarCodPrimeiroIntegrante(codModeloComissao, codVendedor))
                    End Using
                End If
                Return valorComissaoContrato
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Per-instalment commission for an existing sale, using venda.Parcelas directly instead of
        ''' generating instalments. Unlike the model-based variant, the fixed distribution total is
        ''' always added. A non-empty validation message returns 0.
        ''' </summary>
        Public Function CalcularValorComissaoFormaParcelasContratoAPartirParcelasVenda(venda As DTOAssistenteVenda, codModeloComissao As Integer, codVendedor As Integer, ByRef msgValidacao As String) As Double
            Try
                Dim numFormaCalculo As Integer
                Using modeloComissao As New Repositorio.Comissao
                    modeloComissao.LoadByPrimaryKey(codModeloComissao)
                    numFormaCalculo = modeloComissao.NumCfc_com
                End Using
                Dim parcelasCalculo = PreencherParcelasParaCalculoComissao(numFormaCalculo)

                msgValidacao = ValidarExistenciaParcelasNoContrato(parcelasCalculo, venda.Parcelas)

                If Not String.IsNullOrEmpty(msgValidacao) Then
                    Return 0
                End If

                Dim valorComissaoContrato As Double = CalcularValorComissaoParcelasContrato(venda.Parcelas, parcelasCalculo)
                Using compGerComissao As New Comp.GerComissao
                    valorComissaoContrato += compGerComissao.RetornarValorTotalFixoDistribuicaoComissao(codModeloComissao, compGerComissao.RetornarCodPrimeiroIntegrante(codModeloComissao, codVendedor))
                End Using

                Return valorComissaoContrato
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Percentage commission for an existing sale, computed here rather than through
        ''' CalcularValorComissaoValorContrato: the sum of excluded instalments is taken from
        ''' valorContrato and the percentage applied. No fixed distribution total is added.
        ''' </summary>
        Public Function CalcularValorComissaoFormaPercentualContratoAPartirParcelasVenda(venda As DTOAssistenteVenda, codModeloComissao As Integer, codVendedor As Integer, PercentualComissao As Double, valorContrato As Double) As Double

            Try

                Dim numFormaCalculo As Integer
                Using modeloComissao As New Repositorio.Comissao
                    modeloComissao.LoadByPrimaryKey(codModeloComissao)
                    numFormaCalculo = modeloComissao.NumCfc_com
                End Using


                ' Only Valor_cfc is read from this object below; Tipo_cfc is set for consistency
                ' with the other percentage variant.
                Dim formaCalculoComissao = New DTOComissaoFormaCalculo() With {
                   .Valor_cfc = PercentualComissao,
                   .Tipo_cfc = Comp.Enumeradores.FormaCalculo.PercentualValorContrato
               }


                Dim parcelasADesconsiderar = PreencherParcelasADesconsiderar(numFormaCalculo)

                ' An instalment is left out only when both its IdCodigo_par equals Num_cpd and its
                ' TipoParcela equals TipoPar_cpd. Matching on only one of the two keeps it.
                ' Holds the sum of ValorPrincipal over the instalments left out, rounded to 2
                ' places. An empty list gives 0.
                Dim valorParcelasADesconsiderar As Double = Comp.MetodosGerais.ArredN(venda.Parcelas.Where(Function(p) parcelasADesconsiderar.Exists(Function(pdc) p.IdCodigo_par = pdc.Num_cpd AndAlso p.TipoParcela = pdc.TipoPar_cpd)).Sum(Function(p) p.ValorPrincipal), 2)

                ' Both the base and the result are rounded to 2 places. Example: valorContrato
                ' 100000, excluded instalments 20000 and 3 percent give 80000 × 0.03 = 2400.00.
                Return Comp.MetodosGerais.ArredN((Comp.MetodosGerais.ArredN(valorContrato - valorParcelasADesconsiderar, 2) * (formaCalculoComissao.Valor_cfc / 100)), 2)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' True when the model's calculation form has at least one instalment exclusion rule; it
        ''' loads the model and the rules the same way the percentage calculations do.
        ''' </summary>
        Public Function PossuiParcelasADesconsiderar(codModeloComissao As Integer) As Boolean
            Try

                Dim numFormaCalculo As Integer
                Using modeloComissao As New Repositorio.Comissao
                    modeloComissao.LoadByPrimaryKey(codModeloComissao)
                    numFormaCalculo = modeloComissao.NumCfc_com
                End Using

                Dim parcelasADesconsiderar = PreencherParcelasADesconsiderar(numFormaCalculo)

                Return parcelasADesconsiderar.Count > 0

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Maps every exclusion row of a calculation form into a DTO; an empty recordset gives an
        ''' empty list. NumCfc_cpd is taken from the argument rather than the row, and a NULL in any
        ''' converted field throws, which is rethrown.
        ''' </summary>
        Private Function PreencherParcelasADesconsiderar(idFormaCalculo As Integer) As List(Of DTOComissaoParcelasDesconsiderar)
            Dim compGerComissao = New Comp.GerComissao
            Dim rsParcelas = New Recordset
            Dim parcelaDesconsiderar As DTOComissaoParcelasDesconsiderar
            Dim parcelasADesconsiderar = New List(Of DTOComissaoParcelasDesconsiderar)

            Try
                ' The recordset is read forward once with MoveNext until EOF, so rows keep the
                ' order the query returns.
                rsParcelas = compGerComissao.ConsultarParcelaDesconsiderar(idFormaCalculo)
                While Not rsParcelas.EOF

                    parcelaDesconsiderar = New DTOComissaoParcelasDesconsiderar()
                    parcelaDesconsiderar.TipoPar_cpd = CType(rsParcelas.Fields("TipoPar_cpd").Value, String)
                    parcelaDesconsiderar.NumCfc_cpd = idFormaCalculo
                    parcelaDesconsiderar.Num_cpd = CInt(rsParcelas.Fields("Num_cpd").Value)
                    parcelaDesconsiderar.DataCad_cpd = CDate(rsParcelas.Fields("DataCad_cpd").Value)
                    parcelaDesconsiderar.UsrCad_cpd = CStr(rsParcelas.Fields("UsrCad_cpd").Value)

                    parcelasADesconsiderar.Add(parcelaDesconsiderar)

                    rsParcelas.MoveNext()
                End While

                Return parcelasADesconsiderar
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps every per-instalment calculation rule of a form into a DTO, in recordset order; an
        ''' empty recordset gives an empty list.
        ''' </summary>
        Private Function PreencherParcelasParaCalculoComissao(numFormaCalculo As Integer) As List(Of DTOComissaoParcelasCalculo)
            Dim compGerComissao = New Comp.GerComissao()
            Dim rsParcelas = New Recordset
            Dim parcelaPercentual As DTOComissaoParcelasCalculo
            Dim parcelasPercentual = New List(Of DTOComissaoParcelasCalculo)

            Try
                rsParcelas = compGerComissao.ConsultarParcelaCalc(numFormaCalculo)
                While Not rsParcelas.EOF

                    parcelaPercentual = New DTOComissaoParcelasCalculo()
                    ' Concatenating with "" turns a DBNull value into an empty string, so a NULL
                    ' or blank NumParc_cpc is stored as 0 instead of failing in CShort.
                    If rsParcelas.Fields("NumParc_cpc").Value & "" = "" Then
                        parcelaPercentual.NumParc_cpc = 0
                    Else
                        parcelaPercentual.NumParc_cpc = CShort(rsParcelas.Fields("NumParc_cpc").Value)
                    End If
                    ' The remaining fields are converted directly, so a NULL in any of them throws
                    ' and the exception is rethrown.
                    parcelaPercentual.Num_cpc = CInt(rsParcelas.Fields("Num_cpc").Value)
                    parcelaPercentual.TipoPar_cpc = CStr(rsParcelas.Fields("TipoPar_cpc").Value)
                    parcelaPercentual.Tipo_cpc = CByte(rsParcelas.Fields("Tipo_cpc").Value)
                    parcelaPercentual.Valor_cpc = CDbl(rsParcelas.Fields("Valor_cpc").Value)
                    parcelaPercentual.DataCad_cpc = CDate(rsParcelas.Fields("DataCad_cpc").Value)
                    parcelaPercentual.UsrCad_cpc = CStr(rsParcelas.Fields("UsrCad_cpc").Value)

                    parcelasPercentual.Add(parcelaPercentual)

                    rsParcelas.MoveNext()
                End While

                Return parcelasPercentual
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
