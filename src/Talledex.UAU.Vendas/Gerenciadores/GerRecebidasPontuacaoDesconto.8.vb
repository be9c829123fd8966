' Supports last-installment and dynamic discount campaigns on sale installments. It finds which
' closed discount group a dynamic-discount installment falls into, and builds one comment per
' installment received with full discount. It merges those comments into one sale comment per
' company, document and campaign set, written through GerAnexo. It also checks, through a cache,
' whether a sale uses the last-installment discount. The comment builder's company, document and
' comma-joined campaign codes are exactly the three fields the writer groups on.
Imports System.Text
Imports Talledex.UAU.Vendas.DTOs.Desconto
Imports Talledex.UAU.Vendas.DTOs.Recebimento
Imports Talledex.UAU.Comp

Namespace Gerenciadores
Partial Public Class GerRecebidasPontuacaoDesconto

    ''' <summary>
    ''' Returns the first group, in order of appearance, whose closed installments all belong to the
    ''' given campaigns and whose due-date span covers the installment's due date, or 0 when no
    ''' group qualifies or the list is empty.
    ''' </summary>
    Private Function QualGrupoFechadoPertenceAParcelaDinamico(parcela As DTODescontoParcela, listaDeParcelasFechadas As List(Of DTODescontoParcela),
                                                              campanhasParcela As List(Of Integer)) As Integer
        Try
            Dim ret As Integer = 0
            ' Only groups holding at least one installment of the given campaigns are candidates,
            ' and Distinct checks each group once.
            Dim gruposAnalisados As List(Of Integer) = listaDeParcelasFechadas.Where(Function(p) campanhasParcela.Contains(p.CodigoCampanhaDesconto)).Select(Function(x) x.GrupoDeDesconto).Distinct().ToList()
            For Each grupo As Integer In gruposAnalisados
                ' Any installment in the group from another campaign disqualifies it, since the
                ' test below requires this count to be zero.
                Dim contParcela As Integer = listaDeParcelasFechadas.Where(Function(p) p.GrupoDeDesconto = grupo AndAlso
                                                                                          Not campanhasParcela.Contains(p.CodigoCampanhaDesconto)).Count()
                ' First and last are taken in list order, not sorted by date, so they are the
                ' earliest and latest due dates only when the list is ordered by due date.
                Dim primeiraParcela As DTODescontoParcela = listaDeParcelasFechadas.Where(Function(p) p.GrupoDeDesconto = grupo).First()
                Dim ultimaParcela As DTODescontoParcela = listaDeParcelasFechadas.Where(Function(p) p.GrupoDeDesconto = grupo).Last()

                ' Both ends are inclusive: for a group spanning 10 Jan to 10 Apr with no other
                ' campaigns, an installment due 10 Apr returns that group, one due 11 Apr does
                ' not.
                If parcela.DataVencimento >= primeiraParcela.DataVencimento And
                    parcela.DataVencimento <= ultimaParcela.DataVencimento And
                    contParcela = 0 Then
                    ret = grupo
                    Exit For
                Else
                    ret = 0
                End If
            Next

            Return ret

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces one comment for each installment marked VaiReceberComDesconto, listing the later
    ''' installments of the same series. Any other installment produces nothing, so an input with no
    ''' discounted installment yields an empty list.
    ''' </summary>
    Public Function MontaListaDeComentariosDeParcelasComDescontoDaUltimaParcela(parcelas As List(Of DTODescontoParcela)) As List(Of Repositorio.ComentarioInfo)
        Dim lista As New List(Of Repositorio.ComentarioInfo)

        Try
            For Each parcela As DTODescontoParcela In parcelas
                If parcela.OrigemDesconto = DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto Then
                    Dim info As New Repositorio.ComentarioInfo
                    info.Empresa_Com = parcela.Empresa
                    ' For sale 120 of work OB01 the document key is "VENDAS 120-OB01", one of the
                    ' three fields the writer groups by.
                    info.NumDoc_Com = String.Format("VENDAS {0}-{1}", parcela.NumVenda, parcela.Obra)
                    Dim texto As New StringBuilder()
                    texto.AppendLine($"A parcela de número {parcela.NumParc}, do tipo {parcela.TipoParc}, foi recebida com desconto total a partir do recebimento em dia das parcelas abaixo:")
                    texto.AppendLine("")
                    ' For discounted installment 12, installments 13 onward with the same period,
                    ' type, renegotiation and version are candidates. The loop then drops those
                    ' that are themselves discounted.
                    Dim listaDaRestituicao As List(Of DTODescontoParcela) = parcelas.Where(Function(p) p.NumParc > parcela.NumParc AndAlso
                                                                                                    p.Periodo = parcela.Periodo AndAlso
                                                                                                    p.TipoParc = parcela.TipoParc AndAlso
                                                                                                    p.Repactuacao = parcela.Repactuacao AndAlso
                                                                                                    p.VersaoDaParcela = parcela.VersaoDaParcela).ToList()
                    For Each parc As Object In listaDaRestituicao
                        If parc.OrigemDesconto <> DTODescontoParcela.OrigemDaParcela.VaiReceberComDesconto Then
                            texto.AppendLine($"Número parcela: {parc.NumParc}, número geral da parcela: {parc.NumParcGer}, tipo: {parc.TipoParc}")
                        End If
                    Next
                    texto.AppendLine("______________________________________________________________________________")

                    info.Comentario_Com = texto.ToString()
                    ' Codes 3 and 7 become "3,7", which the writer places directly inside an SQL
                    ' IN list, so each code must be numeric.
                    info.Categoria_Com = String.Join(",", parcela.CodigoCampanhaDescontoList.ToArray())
                    lista.Add(info)
                End If
            Next

            Return lista

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Merges comments per company, document and campaign set, saves each merged text as a sale
    ''' comment, then updates links. The returned log collects link results only when podeExecutar
    ''' is False, and is empty otherwise or for an empty list.
    ''' </summary>
    Public Function GravarComentariosDeParcelasComDescontoDaUltimaParcela(listaDeComentarios As List(Of Talledex.UAU.Repositorio.ComentarioInfo),
                                                                          usuarioLogado As String, podeExecutar As Boolean) As String
        ' A listaDeComentarios está sendo montada parcela a parcela durante a montagem da lista de parcelas gerada no metodo ExecutarCalculoDePontuacaoDescontoParcelas
        ' Desta forma, pode ter comentário sendo gerado para a mesma venda mais de uma vez (pois pode ter mais de uma parcela)
        ' Este laço verificará se tem comentário duplicado
        Dim comentariosAGravar As New Talledex.UAU.Comp.GerAnexo
        Dim campanhaDesconto As New Repositorio.CampanhaDesconto
        Dim strBuilderLog As New StringBuilder

        Try
            If listaDeComentarios.Count < 1 Then Return strBuilderLog.ToString

            ' Key properties make the anonymous types compare by value, so comments with equal
            ' company, document and categories form one group.
            Dim listaAgrupada As Object = listaDeComentarios.GroupBy(Function(x) New With {Key x.Empresa_Com, Key x.NumDoc_Com, Key x.Categoria_Com},
                                                                     Function(a, b) New With {.Empresa_Com = a.Empresa_Com, .NumDoc_Com = a.NumDoc_Com, .Categoria_Com = a.Categoria_Com, .Group = b}) _
                                                            .Select(Function(a) New With {Key a.Empresa_Com, Key a.NumDoc_Com, Key a.Categoria_Com}).ToList()

            For Each item As Object In listaAgrupada
                Dim strBuilder As New StringBuilder()

                ' Carrega a campanha de desconto, que criou o desconto dinâmico
                campanhaDesconto.LoadFromSqlRepository($"SELECT * FROM CampanhaDesconto WHERE Num_cd IN ({item.Categoria_Com},0)", Nothing)
                ' Se for desconto dinâmico, as categorias devem ser todas as campanhas de desconto
                If campanhaDesconto.TipoDesconto_cd = 2 Then
                    strBuilder.AppendLine($"As parcelas abaixo, foram recebidas com desconto dinâmico, com base na campanha(s) de desconto de número(s)")
                    ' With categories "3,7" the query loads campaigns 3, 7 and 0, and each loaded
                    ' campaign gets its own line.
                    For Each c As Repositorio.CampanhaDescontoInfo In campanhaDesconto.GetToList(Of Repositorio.CampanhaDescontoInfo)()
                        strBuilder.AppendLine($"{c.Num_cd} que possui a configuração de conceder desconto de {c.PorcentagemDesconto_cd}% a cada {c.QtdeParcelasSemAtraso_cd} parcelas recebidas.")
                    Next
                Else
                    strBuilder.AppendLine($"As parcelas abaixo, foram recebidas com desconto total da última parcela, com base na campanha de desconto de número {item.Categoria_Com}, que possui a configuração de conceder desconto a cada {campanhaDesconto.QtdeParcelasSemAtraso_cd} parcelas recebidas em dia")

                End If
                strBuilder.AppendLine($"______________________________________________________________________________")

                Dim parcelas As List(Of Repositorio.ComentarioInfo) = listaDeComentarios.Where(Function(x) x.Empresa_Com = item.Empresa_Com AndAlso
                                                     x.NumDoc_Com = item.NumDoc_Com AndAlso
                                                     x.Categoria_Com = item.Categoria_Com).ToList

                For Each p As Repositorio.ComentarioInfo In parcelas
                    strBuilder.AppendLine(p.Comentario_Com)
                Next

                ' Esta procedure trata se já esta gravado e se será atualizado
                comentariosAGravar.InserirComentario(GerAnexo.TipoComentario.Venda, item.NumDoc_Com, strBuilder.ToString(),
                                          Now, usuarioLogado, item.Empresa_Com, Nothing, GerAnexo.TipoSelecaoComentario.Todos, Nothing)

                ' When podeExecutar is False, AtualizarVinculos runs with False and its returned
                ' text is logged, each entry ending in a semicolon.
                If podeExecutar Then
                    comentariosAGravar.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, item.NumDoc_Com, item.Empresa_Com, True)
                Else
                    strBuilderLog.AppendLine(comentariosAGravar.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, item.NumDoc_Com, item.Empresa_Com, False) & ";")
                End If
            Next

            Return strBuilderLog.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Answers from the cached list when the sale was already checked. Otherwise it queries Vendas
    ''' and caches the answer, False included, so each company, work and sale combination reaches
    ''' the database once while the list is kept.
    ''' </summary>
    Public Function VendaParticipaDaCamanhaDeDescontoUltimaParcela(empresa As Short, obra As String, venda As Integer) As Boolean
        Dim sql As New StringBuilder()
        Dim vendas As New Repositorio.Vendas
        Dim ret As Boolean

        Try
            If ListaVendaParticipaCampanhaDescontoUltimaParcela.Where(Function(x) x.Venda = venda AndAlso
                                                                                   x.Empresa = empresa AndAlso
                                                                                   x.Obra = obra).Count() > 0 Then
                Dim vpcdup As VendaParticipaCampanhaDescontoUltimaParcela = ListaVendaParticipaCampanhaDescontoUltimaParcela.Where(Function(x) x.Venda = venda AndAlso
                                                                                    x.Empresa = empresa AndAlso
                                                                                    x.Obra = obra).First
                ret = vpcdup.Participa
            Else
                With sql
                    .Clear()
                    .AppendLine("SELECT UtilizarDescUltimaParc_ven ")
                    .AppendLine("FROM Vendas ")
                    .AppendLine("WHERE Empresa_ven = " & empresa & " ")
                    ' Single quotes in the work code are doubled so it stays inside the SQL
                    ' literal, for example O'B becomes O''B.
                    .AppendLine("AND Obra_Ven = '" & Replace(obra, "'", "''") & "' ")
                    .AppendLine("AND Num_Ven = " & venda & " ")
                    ' Because the query filters on the flag, any returned row means participation,
                    ' so EOF alone decides the result.
                    .AppendLine("AND UtilizarDescUltimaParc_ven = 1")
                End With

                If Not vendas.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc).EOF Then
                    ret = True
                Else
                    ret = False
                End If

                Dim vparticipaCampDesc As New VendaParticipaCampanhaDescontoUltimaParcela()
                With vparticipaCampDesc
                    .Empresa = empresa
                    .Obra = obra
                    .Venda = venda
                    .Participa = ret
                    ListaVendaParticipaCampanhaDescontoUltimaParcela.Add(vparticipaCampDesc)
                End With
            End If

            Return ret

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
