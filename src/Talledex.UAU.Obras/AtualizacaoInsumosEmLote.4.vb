Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class AtualizacaoInsumosEmLote


    ' Declaracoes

    Private Function ValidarDadosUnidadesConsiderandoALista(listInsumosGeralModelo As List(Of InsumosGeralModelo)) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao

            ' Distinct insumo codes (one per GroupBy group) go to a single query for their stored
            ' unit links, so the loop below matches against this in-memory list instead of
            ' querying per item.
            Dim listaUnidadesInsumoGeral = CType(gerUnidade.ConsultarUnidadeSInsumoSGeralPorListaDeInsumos(listInsumosGeralModelo.GroupBy(Function(x) x.codigo).Select(Function(z) z.FirstOrDefault().codigo).ToList), Talledex.UAU.DAL.BusinessEntity).GetToList(Of Repositorio.UnidInsumoGeralInfo)()
            Dim listaUnidades = CType(gerUnidade.ConsultarTodasUnidades(), Talledex.UAU.DAL.BusinessEntity).GetToList(Of Repositorio.UnidadeInfo)()

            For Each insumoModelo In listInsumosGeralModelo

                ' Validar se existe alguma Unidade do pacote que esteja inativa
                Dim listUnidadeInsumo = insumoModelo.unidadesInsumo.FindAll(Function(x) x.Inativo = True)
                ' Any unit flagged Inativo in the incoming package fails the insumo, and each such
                ' unit gets its own message.
                If listUnidadeInsumo.Count <> 0 Then
                    ' Clears validado on every list entry with this code, not only the current
                    ' one, so repeated rows of the same insumo are all marked.
                    AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo, insumoModelo.codigo)
                    resultadoExecucao.Mensagem = $"Insumo: {insumoModelo.codigo} - {insumoModelo.descricao}"
                    resultadoExecucao.Mensagem = " "
                    For Each unidade In listUnidadeInsumo
                        resultadoExecucao.Mensagem = $"A unidade '{unidade.unidade}' está inativa no cadastro de unidades e não pode ser adicionada ao insumo."
                        resultadoExecucao.Mensagem = " "
                    Next
                End If

                ' Validar se existe alguma Unidade do pacote que esteja informada mais de uma vez
                Dim unidadeRepetida = insumoModelo.unidadesInsumo.GroupBy(Function(w) w.unidade).ToList
                If unidadeRepetida.FindAll(Function(x) x.ToList.Count > 1).Count <> 0 Then
                    AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo, insumoModelo.codigo)
                    resultadoExecucao.Mensagem = $"Insumo: {insumoModelo.codigo} - {insumoModelo.descricao}"
                    resultadoExecucao.Mensagem = "As unidades abaixo estão informadas mais de uma vez."
                    resultadoExecucao.Mensagem = String.Join(", ", (insumoModelo.unidadesInsumo.GroupBy(Function(w) w.unidade).ToList.FindAll(Function(x) x.ToList.Count > 1).Select(Function(w) w.First.unidade)).ToArray)
                    resultadoExecucao.Mensagem = " "
                End If

                ' Validar se existe Unidade padrão informada mais de uma vez
                Dim updPadraoRepetida = insumoModelo.unidadesInsumo.FindAll(Function(x) x.unidadePadrao = 1)
                ' This counts distinct unit names marked padrão, not entries, so KG and M both at
                ' unidadePadrao = 1 give two groups and fail. KG twice as padrão gives one group
                ' and passes here, though the repeated-unit check above already flags it.
                If updPadraoRepetida.GroupBy(Function(w) w.unidade).ToList.Count > 1 Then
                    AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo, insumoModelo.codigo)
                    resultadoExecucao.Mensagem = $"Insumo: {insumoModelo.codigo} - {insumoModelo.descricao}"
                    resultadoExecucao.Mensagem = "Foi informada mais de uma unidade para ser atualizada para padrão."
                    resultadoExecucao.Mensagem = " "
                End If

                ' se o insumo possui a unidade padrão atual
                If insumoModelo.Alterar("unidade") AndAlso (insumoModelo.unidadesInsumo.FindIndex(Function(x) x.unidadePadrao = 1) = -1) Then

                    ' Reached only when the unit field is being changed and no incoming unit is
                    ' marked padrão. It looks up the stored default for this code, comparing both
                    ' sides in upper case. If one exists, the change would leave the insumo
                    ' without a default.
                    Dim indexUnidInsumoGeralInfoEncontrada = listaUnidadesInsumoGeral.FindIndex(Function(x) x.CodIns_UnIns.ToUpper() = insumoModelo.codigo.ToUpper() AndAlso CBool(x.Padrao_UnIns))
                    If indexUnidInsumoGeralInfoEncontrada <> -1 Then
                        AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo, insumoModelo.codigo)
                        resultadoExecucao.Mensagem = $"Insumo: {insumoModelo.codigo} - {insumoModelo.descricao}"
                        resultadoExecucao.Mensagem = "A unidade padrão atual do insumo está informada para não ser mais a padrão, porém nenhuma outra unidade foi informada para substituí-la."
                        resultadoExecucao.Mensagem = $"Unidade padrão atual: {listaUnidadesInsumoGeral(indexUnidInsumoGeralInfoEncontrada).CodUn_UnIns}"
                        resultadoExecucao.Mensagem = " "
                    End If
                End If
            Next

            ' Sucesso is true only when Mensagem, trimmed of spaces, is empty; the separator lines
            ' are a single space and alone do not count as content.
            resultadoExecucao.Sucesso = resultadoExecucao.Mensagem.Trim = ""
            Return resultadoExecucao
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace for the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Executa um For para que todos os itens que tiverem o mesmo código de 'insumo', tenham o campo validado = False para ser congelada a cor.
    ''' </summary>
    ''' <param name="listInsumosGeralModelo"></param>
    ''' <param name="insumo"></param>
    ''' <remarks></remarks>
    Private Sub AtualizarStatusValidadoInsumoNaLista(listInsumosGeralModelo As List(Of InsumosGeralModelo), insumo As String)
        Try
            ' Every entry whose codigo equals the given code is set to validado = False, and all
            ' other entries are left unchanged.
            listInsumosGeralModelo.FindAll(Function(x) x.codigo = insumo).ForEach(Sub(y) y.validado = False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
