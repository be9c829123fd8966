' Reads, classifies and persists the discount-scoring records attached to a sale's received
' instalments. Closed records are loaded from RecebidasPontuacaoDesconto joined to Recebidas,
' ordered by discount group and due date, and tagged as already received. Instalments being
' received are tagged on-time or late by comparing their due date plus a grace period with the
' receipt date. A merge step appends altered instalments to the original list and, when a flagged
' instalment will receive a discount, spreads 100 percent across the altered instalments by net
' received value. The SQL batch builder turns flagged instalments into group updates, guarded
' inserts and campaign links, and the group lookup expects the closed list in the loader's order.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports UAUADODB


Namespace Gerenciadores
Partial Public Class GerRecebidasPontuacaoDesconto

    ''' <summary>
    ''' Loads every closed scoring record of one sale, meaning those with a discount group, as DTOs
    ''' marked JaFoiRecebida. The query only supplies keys. Each row then triggers two primary-key
    ''' loads and one campaign lookup: Recebidas gives the receipt and due dates, and
    ''' RecebidasPontuacaoDesconto gives the record's own fields.
    ''' </summary>
    Private Function RetornarParcelasRecebidasPontuacaoDescontoFechadas(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As List(Of DTODescontoParcela)
        Dim s As New StringBuilder
        Dim repRecebidasPontuacaoDesconto As New Repositorio.RecebidasPontuacaoDesconto
        Dim reader As Recordset
        Dim listaDeParcelas As New List(Of DTODescontoParcela)

        Try
            s.Clear()
            s.AppendLine("SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, ParcType_Rec, Tipo_Rec, NumParcGer_Rec, Num_rpd, DataVenci_Rec ")
            s.AppendLine("FROM RecebidasPontuacaoDesconto ")
            s.AppendLine("INNER JOIN Recebidas ")
            s.AppendLine("   ON  Empresa_rec    = Empresa_rpd ")
            s.AppendLine("   AND Obra_Rec       = Obra_rpd ")
            s.AppendLine("   AND NumVend_Rec    = NumVend_rpd ")
            s.AppendLine("   AND NumParc_Rec    = NumParc_rpd ")
            s.AppendLine("   AND ParcType_Rec   = ParcType_rpd ")
            s.AppendLine("   AND Tipo_Rec       = TipoRec_rpd ")
            s.AppendLine("   AND NumParcGer_Rec = NumParcGer_rpd ")
            s.AppendLine("WHERE  Empresa_rpd = " & empresa & " ")
            ' Obra is the only text parameter, so its single quotes are doubled to keep the
            ' literal intact; empresa and the sale number are numeric and are concatenated as they
            ' are.
            s.AppendLine("   AND Obra_rpd    ='" & Replace(obra, "'", "''") & "' ")
            s.AppendLine("   AND NumVend_rpd = " & numeroDaVenda & " ")
            s.AppendLine("   AND GrupoDesconto_rpd IS NOT NULL ")
            ' Ordering by group and then by due date puts each group's instalments together, from
            ' earliest to latest due date. QualGrupoFechadoPertenceAParcela reads the first and
            ' last member of a group as its date range and depends on this order.
            s.AppendLine("ORDER BY GrupoDesconto_rpd, DataVenci_Rec")

            reader = repRecebidasPontuacaoDesconto.LoadSqlRecordset(s.ToString, Nothing, CommandTypeEnum.adCmdText)

            While Not reader.EOF
                Dim recebimento As New Vendas.DTOs.Desconto.DTODescontoParcela

                Dim repRecebidas As New Repositorio.Recebidas
                Dim RepositorioRecebidasPontuacaoDesconto As New Repositorio.RecebidasPontuacaoDesconto

                ' The key order here is empresa, NumParcGer, NumParc, NumVend, Obra, ParcType,
                ' Tipo, which differs from the column order in the SELECT; keep it aligned with
                ' LoadByPrimaryKey's parameters when changing either.
                repRecebidas.LoadByPrimaryKey(CType(reader.Fields("Empresa_rec").Value, Short), CType(reader.Fields("NumParcGer_Rec").Value, Integer), CType(reader.Fields("NumParc_Rec").Value, Integer), CType(reader.Fields("NumVend_Rec").Value, Integer), CType(reader.Fields("Obra_Rec").Value, String), CType(reader.Fields("ParcType_Rec").Value, String), CType(reader.Fields("Tipo_Rec").Value, String))
                recebimento.DataDeRecebimento = repRecebidas.Data_Rec
                recebimento.DataVencimento = repRecebidas.DataVenci_Rec

                RepositorioRecebidasPontuacaoDesconto.LoadByPrimaryKey(CType(reader.Fields("Num_rpd").Value, Long))
                recebimento.NumeroRecebimentoParcelaDesconto = RepositorioRecebidasPontuacaoDesconto.Num_rpd
                recebimento.Empresa = RepositorioRecebidasPontuacaoDesconto.Empresa_rpd
                recebimento.Obra = RepositorioRecebidasPontuacaoDesconto.Obra_rpd
                recebimento.NumVenda = RepositorioRecebidasPontuacaoDesconto.NumVend_rpd
                recebimento.NumParc = RepositorioRecebidasPontuacaoDesconto.NumParc_rpd
                recebimento.TipoParc = RepositorioRecebidasPontuacaoDesconto.TipoRec_rpd
                recebimento.ParcType = RepositorioRecebidasPontuacaoDesconto.ParcType_rpd
                recebimento.NumParcGer = RepositorioRecebidasPontuacaoDesconto.NumParcGer_rpd
                recebimento.GrupoDeDesconto = RepositorioRecebidasPontuacaoDesconto.GrupoDesconto_rpd
                recebimento.TipoDeRecebimento = CType(RepositorioRecebidasPontuacaoDesconto.Recebimento_rpd, EnumeradoresVenda.TipoRecebimentoPontuacao)
                recebimento.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.JaFoiRecebida
                ' Every campaign the record scored is kept in the list. The single
                ' CodigoCampanhaDesconto field takes the first one and stays at its default when
                ' the record scored none.
                recebimento.CodigoCampanhaDescontoList.AddRange(BuscarCampanhasQueParcelaRecebidaPontuou(RepositorioRecebidasPontuacaoDesconto.Num_rpd))
                If recebimento.CodigoCampanhaDescontoList.Count > 0 Then recebimento.CodigoCampanhaDesconto = recebimento.CodigoCampanhaDescontoList(0)
                listaDeParcelas.Add(recebimento)

                recebimento = Nothing
                repRecebidas = Nothing
                RepositorioRecebidasPontuacaoDesconto = Nothing

                reader.MoveNext()
            End While

            Return listaDeParcelas
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Tags every instalment in the list as being received now, sets it on-time or late for the
    ''' given receipt date, and flags it for campaign processing. The sale and the holiday rule are
    ''' read once from the first element, so all items must belong to the same sale. An empty list
    ''' makes First throw InvalidOperationException.
    ''' </summary>
    Public Sub MarcarParcelasRecebidasEmDiaOuEmAtraso(ByRef listaDeParcelasRecebidasDaVenda As List(Of DTODescontoParcela), ByVal dataDeRecebimento As Date)
        Dim gerVenda As New GerVenda
        Dim carenciaAtraso As Integer = 0

        Try

            Dim primeiraParcela As DTODescontoParcela = listaDeParcelasRecebidasDaVenda.First
            Dim repVenda As New Repositorio.Vendas
            Dim gerTipoVencimento = New Comp.GerTipoVencimento
            repVenda.LoadByPrimaryKey(primeiraParcela.Empresa, primeiraParcela.NumVenda, primeiraParcela.Obra)

            Dim tipoValidacaoFeriado As Byte = gerTipoVencimento.RetornarTipoValidaFeriado(primeiraParcela.Empresa, primeiraParcela.Obra)

            For Each parcela In listaDeParcelasRecebidasDaVenda
                ' Grace days come from the instalment when non-zero, otherwise from the sale; when
                ' both are zero the due date is used unchanged. Example: an instalment due on day
                ' D, with instalment grace 0 and sale grace 3, passes D plus 3 days to
                ' VerificarAtraso.
                If parcela.CarenciaAtraso = 0 Then
                    If repVenda.CarenciaAtraso_Ven <> 0 Then carenciaAtraso = repVenda.CarenciaAtraso_Ven
                Else
                    carenciaAtraso = parcela.CarenciaAtraso
                End If

                ' Both branches mark the instalment EstaRecebendo and flag it for processing; only
                ' TipoDeRecebimento depends on the VerificarAtraso result.
                If gerVenda.VerificarAtraso(parcela.DataVencimento.AddDays(carenciaAtraso), dataDeRecebimento, tipoValidacaoFeriado, parcela.Empresa, parcela.Obra) Then
                    parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.EstaRecebendo
                    parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso
                    parcela.ProcessarCampanhaDeDesconto = True
                Else
                    parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.EstaRecebendo
                    parcela.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia
                    parcela.ProcessarCampanhaDeDesconto = True
                End If

                ' The reset keeps a previous instalment's grace from carrying into the next
                ' iteration when neither the instalment nor the sale supplies one.
                carenciaAtraso = 0
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same rule to a single instalment. It uses the passed grace when non-zero,
    ''' otherwise the sale's, shifts the due date by it and returns EmAtraso or EmDia as a Byte. It
    ''' loads the sale and the holiday rule on every call, so a loop over many instalments repeats
    ''' those reads.
    ''' </summary>
    Public Function VerificarSeParcelaRecebidaEmDiaOuEmAtraso(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal carenciaAtraso As Integer, ByVal DataVencimento As Date, ByVal dataDeRecebimento As Date) As Byte
        Dim gerVenda As New GerVenda
        Dim CarenciaAtrasoGerador As Integer = 0

        Try
            Dim repVenda As New Repositorio.Vendas
            Dim gerTipoVencimento = New Comp.GerTipoVencimento
            repVenda.LoadByPrimaryKey(empresa, numVenda, obra)
            Dim tipoValidacaoFeriado As Byte = gerTipoVencimento.RetornarTipoValidaFeriado(empresa, obra)

            If carenciaAtraso = 0 Then
                If repVenda.CarenciaAtraso_Ven <> 0 Then CarenciaAtrasoGerador = repVenda.CarenciaAtraso_Ven
            Else
                CarenciaAtrasoGerador = carenciaAtraso
            End If

            If gerVenda.VerificarAtraso(DataVencimento.AddDays(CarenciaAtrasoGerador), dataDeRecebimento, tipoValidacaoFeriado, empresa, obra) Then
                Return EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso
            Else
                Return EnumeradoresVenda.TipoRecebimentoPontuacao.EmDia
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Appends to listaDeParcelasOriginais each altered item whose NumeroRecebimentoParcelaDesconto
    ''' is not yet present, so the caller's original list is changed in place and is also the return
    ''' value. When the merged list holds a flagged VaiReceberComDesconto instalment, percentages
    ''' are computed over the altered list only, not the merged one.
    ''' </summary>
    Public Function RetornarListaDasParcelasOriginaisModificadas(ByVal listaDeParcelasOriginais As List(Of DTODescontoParcela),
                                                                 ByVal listaDeParcelasAlteradas As List(Of DTODescontoParcela)) As List(Of DTODescontoParcela)
        Try

            For Each itemAlterado In listaDeParcelasAlteradas
                ' Matching uses only NumeroRecebimentoParcelaDesconto. An altered item whose
                ' number equals any original's, including an equal default value, is not added.
                Dim parcelaCorrespondeteNoListaOriginal = listaDeParcelasOriginais.Where(Function(x) x.NumeroRecebimentoParcelaDesconto = itemAlterado.NumeroRecebimentoParcelaDesconto).FirstOrDefault
                If parcelaCorrespondeteNoListaOriginal Is Nothing Then
                    listaDeParcelasOriginais.Add(itemAlterado)
                End If
            Next

            If ParcelaQueEstaRecebendoVaiConcederDescontoDaLista(listaDeParcelasOriginais) Then

                CalcularPorcentualRecebidoDasParcelas(listaDeParcelasAlteradas)

            End If

            Return listaDeParcelasOriginais

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Callers here pass the altered list, whatever the parameter name says. Sets each item's
    ''' ValorPorcParc to its share of the summed ValorLiquidoRecebido. A single item gets 100
    ''' whatever its value, and an empty list is left untouched.
    ''' </summary>
    Private Sub CalcularPorcentualRecebidoDasParcelas(ByRef listaDeParcelasOriginais As List(Of DTODescontoParcela))
        If listaDeParcelasOriginais.Count = 1 Then
            listaDeParcelasOriginais.Item(0).ValorPorcParc = 100
        Else
            ' Example: net values 300 and 100 give a total of 400 and shares of 75 and 25. Net
            ' values 0 and 50 give shares of 0 and 100.
            Dim valorTotal = Comp.MetodosGerais.ArredN(listaDeParcelasOriginais.Sum(Function(p) p.ValorLiquidoRecebido), 2)
            listaDeParcelasOriginais.ForEach(Sub(x) x.ValorPorcParc = Comp.MetodosGerais.ArredN(CalcularProporcaoRecebimento(valorTotal, x.ValorLiquidoRecebido), 6))
        End If

    End Sub

    ''' <summary>
    ''' Returns ValorProporcao as a percentage of ValorTotal. A zero total or a zero part returns 0,
    ''' which also avoids dividing by zero. The ratio goes through ArredN with 12 before it is
    ''' multiplied by 100.
    ''' </summary>
    Private Function CalcularProporcaoRecebimento(ByVal ValorTotal As Double, ByVal ValorProporcao As Double) As Double
        Try
            If ValorTotal = 0 Or ValorProporcao = 0 Then
                Return 0
            End If

            Return Comp.MetodosGerais.ArredN(ValorProporcao / ValorTotal, 12) * 100
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one semicolon-separated SQL batch for the instalments that are flagged for processing
    ''' and not already received. Returns an empty string when none qualify. Nothing is executed
    ''' here.
    ''' </summary>
    Public Function RetornaInsertNaTabelaRecebidasPontuacaoDesconto(ByVal ListaDeParcelas As List(Of DTODescontoParcela)) As String
        Dim Sql = New StringBuilder
        Try
            For Each parcela In ListaDeParcelas
                ' An instalment whose origin is none of the three listed below produces no SQL,
                ' even when it is flagged.
                If parcela.ProcessarCampanhaDeDesconto And parcela.JaFoiRecebida = False Then
                    Select Case parcela.OrigemDesconto
                        ' An instalment that will be received with a discount already has its row,
                        ' so only its discount group is set, matched by the seven key columns.
                        Case DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto
                            Sql.Append(" UPDATE RecebidasPontuacaoDesconto SET ")
                            Sql.Append("    GrupoDesconto_rpd  = " & parcela.GrupoDeDesconto)
                            Sql.Append(" WHERE  Empresa_rpd    = " & parcela.Empresa)
                            Sql.Append("    AND Obra_rpd       ='" & parcela.Obra.ToUpper.Replace("'", "''") & "'")
                            Sql.Append("    AND NumVend_rpd    = " & parcela.NumVenda)
                            Sql.Append("    AND TipoRec_rpd    ='" & parcela.TipoParc.ToUpper.Replace("'", "''") & "'")
                            Sql.Append("    AND NumParc_rpd    = " & parcela.NumParc)
                            Sql.Append("    AND NumParcGer_rpd = " & parcela.NumParcGer)
                            Sql.Append("    AND ParcType_rpd   ='" + parcela.ParcType.ToUpper.Replace("'", "''") + "'" + "; ")
                        ' The INSERT ... SELECT with a COUNT(*) = 0 guard adds the row only when
                        ' none exists for the same key, so running the batch again adds no second
                        ' scoring row.
                        Case DTODescontoParcela.OrigemDaParcela.JaFoiRecebida, DTODescontoParcela.OrigemDaParcela.EstaRecebendo
                            Sql.Append("INSERT INTO RecebidasPontuacaoDesconto ")
                            Sql.Append("(Empresa_rpd, NumVend_rpd, Obra_rpd, NumParc_rpd, ParcType_rpd, TipoRec_rpd, NumParcGer_rpd, GrupoDesconto_rpd, Recebimento_rpd) select ")
                            Sql.Append("  '" & parcela.Empresa & "'")
                            Sql.Append(" ,'" & parcela.NumVenda & "'")
                            Sql.Append(" ,'" & parcela.Obra.ToUpper.Replace("'", "''") & "'")
                            Sql.Append(" ,'" & parcela.NumParc & "'")
                            Sql.Append(" ,'" & parcela.ParcType.ToUpper.Replace("'", "''") & "'")
                            Sql.Append(" ,'" & parcela.TipoParc.ToUpper.Replace("'", "''") & "'")
                            Sql.Append(" ,'" & parcela.NumParcGer & "'")
                            ' A group of 0 is written as NULL, which keeps the row out of the
                            ' loader's GrupoDesconto_rpd IS NOT NULL filter. The other values are
                            ' quoted as strings and left to the database to convert.
                            Sql.Append(" ," & IIf(parcela.GrupoDeDesconto = 0, "NULL", "'" & parcela.GrupoDeDesconto & "'"))
                            Sql.Append(" ,'" & Convert.ToByte(parcela.TipoDeRecebimento) & "'")
                            Sql.Append(" WHERE  (SELECT COUNT(*) ")
                            Sql.Append("         FROM RecebidasPontuacaoDesconto ")
                            Sql.Append("         WHERE  Empresa_rpd    = " & parcela.Empresa)
                            Sql.Append("            AND Obra_rpd       ='" & parcela.Obra.Replace("'", "''") & "'")
                            Sql.Append("            AND NumVend_rpd    = " & parcela.NumVenda)
                            Sql.Append("            AND TipoRec_rpd    ='" & parcela.TipoParc.Replace("'", "''") & "'")
                            Sql.Append("            AND NumParc_rpd    = " & parcela.NumParc)
                            Sql.Append("            AND NumParcGer_rpd = " & parcela.NumParcGer)
                            Sql.Append("            AND ParcType_rpd   ='" + parcela.ParcType.Replace("'", "''") + "'" + ") = 0; ")

                            ' When only the single campaign code is filled, it is copied into the
                            ' list so that the link loop below still runs. This changes the DTO
                            ' itself.
                            If parcela.CodigoCampanhaDescontoList.Count = 0 AndAlso parcela.CodigoCampanhaDesconto > 0 Then
                                parcela.CodigoCampanhaDescontoList.Add(parcela.CodigoCampanhaDesconto)
                            End If

                            'VINCULAR AS CAMPANHAS QUE ESSA LINHA VAI RECEBER
                            For Each codigoCampanha In parcela.CodigoCampanhaDescontoList.Distinct.ToList
                                ' Each link selects Num_rpd by key, so it must come after the
                                ' INSERT above within the same batch. Distinct keeps a code listed
                                ' twice from producing two links in one call.
                                Sql.Append(String.Format(" INSERT INTO RecebidasPontuacaoCampanha(NumRpd_rpc, NumCd_rpc)
                                                        SELECT Num_rpd, {0}
                                                        FROM RecebidasPontuacaoDesconto
                                                        WHERE  Empresa_rpd     = {1} 
                                                           AND Obra_rpd        ='{2}'
                                                           AND NumVend_rpd     = {3}
                                                           AND NumParc_rpd     = {4}
                                                           AND NumParcGer_rpd  = {5}
                                                           AND TipoRec_rpd     ='{6}'
                                                           AND ParcType_rpd    ='{7}';", codigoCampanha, parcela.Empresa, parcela.Obra.Replace("'", "''"), parcela.NumVenda, parcela.NumParc, parcela.NumParcGer, parcela.TipoParc.Replace("'", "''"), parcela.ParcType.Replace("'", "''")))
                            Next

                    End Select

                End If
            Next
            Return Sql.ToString
        Catch ex As Exception
            Throw
        Finally
            If Sql IsNot Nothing Then Sql = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True as soon as one instalment flagged for processing has origin
    ''' VaiReceberComDesconto. An empty list, or one with no such item, returns False.
    ''' </summary>
    Public Function ParcelaQueEstaRecebendoVaiConcederDescontoDaLista(ByVal ListaDeParcelas As List(Of DTODescontoParcela)) As Boolean
        Dim VaiConceder As Boolean
        Try
            VaiConceder = False

            For Each parcela In ListaDeParcelas
                If parcela.ProcessarCampanhaDeDesconto Then
                    Select Case parcela.OrigemDesconto
                        Case DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto
                            VaiConceder = True
                            Exit For

                    End Select
                End If
            Next

            Return VaiConceder

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Finds the closed discount group whose due-date span contains the instalment's due date and
    ''' whose members were all received on time. Returns 0 when no group qualifies.
    ''' </summary>
    Private Function QualGrupoFechadoPertenceAParcela(ByVal parcela As DTODescontoParcela, ByVal listaDeParcelasFechadas As List(Of DTODescontoParcela)) As Integer
        Try

            Dim retorno As Integer = 0

            ' Groups are tried in order of first appearance, so with the loader's ordering the
            ' lowest matching group number wins.
            Dim ListaDeGruposDoFechar = listaDeParcelasFechadas.
                                        Select(Function(x) x.GrupoDeDesconto).
                                        Distinct.ToList

            For Each grupo In ListaDeGruposDoFechar
                Dim numeroDePacelasNaoFechadasParaAMesmaData = listaDeParcelasFechadas.
                                                               Where(Function(x) x.GrupoDeDesconto = grupo AndAlso
                                                                     x.TipoDeRecebimento = EnumeradoresVenda.TipoRecebimentoPontuacao.EmAtraso).Count
                ' First and Last give the group's earliest and latest due dates only when the list
                ' is sorted by due date within each group, as
                ' RetornarParcelasRecebidasPontuacaoDescontoFechadas returns it. Example: a group
                ' with due dates on days 10, 40 and 70, none of them late, matches an instalment
                ' due on day 40 but not one due on day 80.
                Dim primeiraDataDoFechamento = listaDeParcelasFechadas.
                                                Where(Function(x) x.GrupoDeDesconto = grupo).
                                                First

                Dim SegundaDataDoFechamento = listaDeParcelasFechadas.
                                                 Where(Function(x) x.GrupoDeDesconto = grupo).
                                                 Last

                ' A single late member rules out the whole group, even when the dates fit.
                If parcela.DataVencimento >= primeiraDataDoFechamento.DataVencimento And
                   parcela.DataVencimento <= SegundaDataDoFechamento.DataVencimento And
                   numeroDePacelasNaoFechadasParaAMesmaData = 0 Then
                    retorno = grupo
                    Exit For
                Else
                    retorno = 0
                End If
            Next

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
