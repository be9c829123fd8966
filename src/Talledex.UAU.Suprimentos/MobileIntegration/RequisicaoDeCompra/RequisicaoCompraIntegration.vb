' Builds T-SQL text for purchase requisitions awaiting confirmation or approval, runs it through
' repository objects and returns the rows as DTOs for the mobile integration. Each public method
' gets its SQL from a private Query* builder. Most builders wrap SQL produced by
' GerRequisicaoCompra or GerAprovacao in a derived table and rename its columns. The public method
' then hands the text to a repository's ToList or loadDefaultView. Single-site methods pass
' company and site as one "empresa|obra" string, while list-based methods join the given entries
' with commas. Item queries merge a material branch and a service branch with UNION ALL, so both
' branches must keep the same column count and order. No method reads instance state, and each
' call creates its own repository and manager objects, so the methods can be called in any order.
#Region "Imports"
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.Suprimentos.MobileIntegration.RequisicaoDeCompra.DTOs
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
#End Region

Namespace MobileIntegration.RequisicaoDeCompra
    ''' <summary>
    ''' ComVisible(False) keeps this class hidden from COM clients even when the assembly as a whole
    ''' is exposed to COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RequisicaoCompraIntegration

#Region "Constructor"

#End Region

#Region "Methods"

#Region "Consultas"
#Region "Pedidos em Confirmação"
        ''' <summary>
        ''' Wraps the pending-requisition SQL from
        ''' GerRequisicaoCompra.MontarConsultaRequisicoesCompraPendentes in an outer SELECT that
        ''' renames its columns. Integer options left as Nothing arrive as 0, and the enum option
        ''' arrives as its zero value. All of them are forwarded unchanged, so the inner builder
        ''' decides what 0 means. The returned text has no outer WHERE or ORDER BY, so a caller can
        ''' append its own, as RetornarRequisicoesCompraPendentes does.
        ''' </summary>
        Private Function QueryRequisicoesCompraPendentes(empresaObraSel As String _
                                               , usuario As String _
                                               , departamento As String _
                                               , cargo As String _
                                               , Optional numeroRequisicao As Integer = Nothing _
                                               , Optional codFornecedor As Integer = Nothing _
                                               , Optional tipoStatusContrato As EnTipoConsultaAprovacao = Nothing) As String
            Try

                Dim sql As New StringBuilder
                Dim repReq As New GerRequisicaoCompra


                ' COUNT(*) OVER() and SUM(Total) OVER() repeat the row count and grand total of
                ' the whole result on every row. For example, three rows with totals 100, 50 and
                ' 25 each carry 3 and 175.
                sql.Append(" SELECT Num_ReqComp                     AS NumeroRequisicao
                                    ,cod_ped                         AS NumPedidoReq 
                                    ,Empresa_ped                     AS CodigoEmpresa
                                    ,Desc_emp                        AS DescricaoEmpresa
                                    ,Obra_ped                        AS CodigoObra
                                    ,descr_obr                       AS DescricaoObra
                                    ,uf_obr                          AS UFObra
                                    ,CodForn_ReqComp                 AS CodigoFornecedor
                                    ,nome_pes                        AS NomeFornecedor
                                    ,NumAc_ReqComp                   AS NumeroAcordoCorp
                                    ,Objeto_ac                       AS ObjetoAcordoCorp
                                    ,Confirmada_ReqComp              AS StatusConfirmacao      
                                    ,Estagio_ReqComp                 AS EstagioRequisicao
                                    ,TipoFrete
                                    ,CasaDecPreco_Ped                AS CasasDecimaisPreco
                                    ,CasaDecQtde_Ped                 AS CasasDecimaisQuantidade       
                                    ,DtPedido_ped                    AS DataRequisicao
                                    ,Quem_ped                        AS UsuarioCadastro
                                    ,ObsPedido_ped                   AS ObervacaoRequisicao                                                          
                                    ,Total                           AS TotalRequisicao
                                    ,COUNT(*) OVER()                 AS QtdeRequisicoes 
                                    ,SUM(Total) OVER()               AS PrecoRequisicoes
                                    ,Tipo_ReqComp                    AS TipoRequisicao
									,PosicaoDoAprovador
									,DiasTotais				
                                    ,DiasAprovacao ")

                ' The inner query becomes the derived table TabRequisicoes. Its own column names,
                ' such as Num_ReqComp or Empresa_ped, stay usable in any clause appended after the
                ' closing alias.
                sql.AppendLine("FROM   (")
                ' The process type passed to the inner builder is always
                ' TipoProcessoPainelAprovacao.Requisicao, and callers have no parameter to change
                ' it.
                sql.AppendLine(repReq.MontarConsultaRequisicoesCompraPendentes(empresaObraSel, usuario, departamento, cargo, numeroRequisicao, codFornecedor, tipoStatusContrato, TipoProcessoPainelAprovacao.Requisicao))
                sql.AppendLine("       ) AS TabRequisicoes ")

                Return sql.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns requisitions for the confirmation screen with their overall count and value, and
        ''' optionally a single page of them. Filtering happens in SQL on the pending path and in
        ''' memory on the per-user approval path. Both paths then apply the day filter, compute the
        ''' totals and page, in that order. Integer options equal to 0, which is what Nothing gives
        ''' an Integer, mean no filter.
        ''' </summary>
        Public Function ConsultarRequisicoesCompraConfirmacao(usuario As String _
                                               , departamento As String _
                                               , cargo As String _
                                               , empresaObras As List(Of String) _
                                               , Page As Integer _
                                               , PageSize As Integer _
                                               , Optional numeroRequisicao As Integer = Nothing _
                                               , Optional codFornecedor As Integer = Nothing _
                                               , Optional tipoStatusContrato As EnTipoConsultaAprovacao = Nothing _
                                               , Optional numero_dias As Integer = Nothing) As RequisicaoCompraAgrupadaDTO

            Try
                Dim repReq As New GerRequisicaoCompra
                Dim result As New List(Of RequisicaoCompraDTO)

                Dim repo As New RequisicaoCompra
                Dim usuarios As New GerUsuarios
                Dim aprov As New GerAprovacao

                Dim empresaObrasString As String = String.Empty
                Dim sql = ""
                ' A null list leaves the site string empty. Otherwise each entry is passed through
                ' as is, separated by commas; for example, {"A","B"} becomes "A,B".
                If empresaObras IsNot Nothing Then
                    empresaObrasString = String.Join(",", empresaObras.ToArray())
                End If


                ' On the per-user path the SQL comes from
                ' GerAprovacao.QueryRequisicoesCompraAprov, wrapped around the approver query.
                ' That query receives neither the requisition number nor the supplier, so those
                ' two filters are applied afterwards to the fetched list. A value of 0 skips each
                ' filter.
                If tipoStatusContrato = EnTipoConsultaAprovacao.ConsultaPorUsuario Then
                    sql = aprov.QueryRequisicoesCompraAprov(repReq.MontarConsultaRequisicoesCompraComAprovUsuario(empresaObrasString, usuario, TipoProcessoPainelAprovacao.Requisicao))
                    result = repo.ToList(Of RequisicaoCompraDTO)(sql)
                    If numeroRequisicao <> Nothing Then
                        result = result.Where(Function(x) x.NumeroRequisicao = numeroRequisicao).ToList()
                    End If
                    If codFornecedor <> Nothing Then
                        result = result.Where(Function(x) x.CodigoFornecedor = codFornecedor).ToList()
                    End If
                Else
                    ' Otherwise every filter, including the status type, is pushed into the SQL
                    ' through QueryRequisicoesCompraPendentes, and the rows come back already
                    ' filtered.
                    sql = QueryRequisicoesCompraPendentes(empresaObrasString, usuario, departamento, cargo, numeroRequisicao, codFornecedor, tipoStatusContrato)
                    result = repo.ToList(Of RequisicaoCompraDTO)(sql)
                End If

                ' Keeps rows whose DiasTotais is at least numero_dias; for example, 5 keeps rows
                ' with 5 and 12 days and drops one with 4. This runs on both paths before the
                ' totals, so the totals reflect it.
                If numero_dias <> Nothing Then
                    result = result.Where(Function(x) x.DiasTotais >= numero_dias).ToList()
                End If

                Dim req_agrupada_compra As New RequisicaoCompraAgrupadaDTO
                req_agrupada_compra.Lista = result
                ' Count and value come from the full filtered list before paging, so the client
                ' gets grand totals while receiving one page. The per-row window totals from the
                ' SQL would not reflect rows removed in memory, but these figures do. With an
                ' empty list both keep whatever value the new DTO holds. CInt rounds the sum to a
                ' whole number, sending halves to the even neighbour: 10.5 becomes 10 and 11.5
                ' becomes 12.
                If req_agrupada_compra.Lista.Count > 0 Then
                    req_agrupada_compra.QtdeRequisicoes = result.Count
                    req_agrupada_compra.PrecoRequisicoes = CInt(result.Sum(Function(x) x.TotalRequisicao))
                End If
                ' Page numbers start at 1. For example, Page 3 with PageSize 20 skips 40 rows and
                ' takes rows 41 to 60, and a page past the end yields an empty list. If either
                ' value is 0 or negative, the whole filtered list is returned.
                If Page > 0 AndAlso PageSize > 0 Then
                    req_agrupada_compra.Lista = result.Skip((Page - 1) * PageSize).Take(PageSize).ToList()
                End If

                Return req_agrupada_compra

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Lists pending requisitions for one company and site, always with ConsultaTodas, ordered
        ''' by company, site and requisition number. The site key is built as Empresa &amp; "|"
        ''' &amp; Obra, so company 1 and site "OB01" become "1|OB01".
        ''' </summary>
        Public Function RetornarRequisicoesCompraPendentes(Usuario As String, Departamento As String, Cargo As String,
                                                           Empresa As Integer, Obra As String, Optional numeroRequisicao As Integer = Nothing,
                                                           Optional codFornecedor As Integer = Nothing) As List(Of RequisicaoCompraPendenteDTO)
            Try
                Dim repoRequisicoes As New RequisicaoCompra
                Dim sql As New StringBuilder

                With sql
                    .Append(QueryRequisicoesCompraPendentes(Empresa & "|" & Obra, Usuario, Departamento, Cargo, numeroRequisicao,
                                                            codFornecedor, EnTipoConsultaAprovacao.ConsultaTodas))

                    ' When a requisition number is given, it is also sent to the inner builder,
                    ' and this outer WHERE additionally limits the derived table to that
                    ' Num_ReqComp. An Integer is rendered as plain digits with an optional minus
                    ' sign, so it goes in unquoted.
                    .AppendLine(If(numeroRequisicao <> Nothing, $" WHERE Num_ReqComp = {numeroRequisicao}", ""))
                    ' ORDER BY has to be the last clause appended. It uses the derived table's own
                    ' column names.
                    .AppendLine(" ORDER BY Empresa_ped, Obra_ped, Num_ReqComp ")
                End With

                ' The same outer column list is read here into RequisicaoCompraPendenteDTO rather
                ' than the RequisicaoCompraDTO used by the confirmation query.
                Return repoRequisicoes.ToList(Of RequisicaoCompraPendenteDTO)(sql.ToString)
            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Counts pending requisitions for the given user and sites. First it checks that the user
        ''' exists and, when a department is given, that the user holds that department and cargo.
        ''' Each failed check raises ApiValidateException with a message meant for the client,
        ''' before any requisition SQL runs.
        ''' </summary>
        Public Function ConsultarQuantidadeRequisicoesCompraPendentesPorObra(usuario As String _
                                               , departamento As String _
                                               , cargo As String _
                                               , empresaObras As List(Of String)) As Integer

            Try
                Dim repoRequisicoes As New RequisicaoCompra
                Dim empresaObrasString As String = String.Empty
                Dim genUsuarios As New GerUsuarios

                ' Validações
                If genUsuarios.ConsultarUsuarioPorChave(usuario).RowCount = Nothing Then
                    ' A RowCount of 0 from the user lookup, compared here through Nothing, means
                    ' no such user, so the count is refused.
                    Throw New ApiValidateException("O usuário informado não existe no cadastro.")
                End If

                ' A null or empty department skips the placement check entirely, even when a cargo
                ' is supplied.
                If Not String.IsNullOrEmpty(departamento) Then
                    Dim validarDepartamentoCargoExisteLotacaoUsuario = genUsuarios.ValidarDepartamentoCargoExisteLotacaoUsuario(usuario, departamento, cargo)
                    If validarDepartamentoCargoExisteLotacaoUsuario.Sucesso = False Then
                        Throw New ApiValidateException("O usuário não está lotado no departamento/cargo informado.")
                    End If
                End If

                ' Count = Nothing is the same test as Count = 0, so an empty list behaves like a
                ' null one and leaves the site string empty.
                If empresaObras IsNot Nothing AndAlso Not empresaObras.Count = Nothing Then
                    empresaObrasString = String.Join(",", empresaObras.ToArray())
                End If

                ' No requisition, supplier or status filter is passed, so the builder's optional
                ' parameters keep their zero defaults. The result is the RowCount of the view
                ' loaded from that SQL.
                repoRequisicoes.loadDefaultView(QueryRequisicoesCompraPendentes(empresaObrasString, usuario, departamento, cargo))

                Return repoRequisicoes.RowCount
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists the material and service items of one requisition at one site. It sends the
        ''' "empresa|obra" key to QueryItensRequisicaoCompraPendente and maps its UNION ALL rows to
        ''' ItemRequisicaoCompraPendenteDTO.
        ''' </summary>
        Public Function ConsultarItensRequisicaoCompraPendente(empresa As Short, obra As String, numeroRequisicao As Integer) As List(Of ItemRequisicaoCompraPendenteDTO)
            Try
                Dim repoRequisicoes As New RequisicaoCompra
                Dim empresaObrasString As String = String.Empty
                Dim genUsuarios As New GerUsuarios

                Dim repoNumPedidos As New RequisicaoCompra

                Dim sql As New StringBuilder
                sql.Append(QueryItensRequisicaoCompraPendente(empresa & "|" & obra, numeroRequisicao))


                Return repoNumPedidos.ToList(Of ItemRequisicaoCompraPendenteDTO)(sql.ToString)

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the first detail row for one item code, material or service, or Nothing when
        ''' neither branch finds it. If the code matches several rows, for example on more than one
        ''' line of the requisition, only the first is kept. The query has no ORDER BY, so which row
        ''' comes first is not fixed.
        ''' </summary>
        Public Function ConsultarDetalhesItemRequisicaoCompraPendente(empresa As Short, obra As String, numeroRequisicao As Integer, codItem As String) As DetalhesItemRequisicaoCompraDTO
            Try
                Dim repoRequisicoes As New RequisicaoCompra
                Dim empresaObrasString As String = String.Empty
                Dim genUsuarios As New GerUsuarios


                Dim repoNumPedidos As New RequisicaoCompra
                Dim sql = New StringBuilder
                sql.Append(QueryDetalhesItemRequisicaoCompraPendente(empresa & "|" & obra, numeroRequisicao, codItem))
                Return repoNumPedidos.ToList(Of DetalhesItemRequisicaoCompraDTO)(sql.ToString).FirstOrDefault
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The company is declared Integer here, but QueryVinculoPLItemRequsicao takes a Short, so
        ''' the value is narrowed on the call.
        ''' </summary>
        Public Function ListarVinculoPLItemPedido(empresa As Integer, obra As String, numeroRequisicao As Integer, codItem As String) As List(Of VinculoPLItemRequisicaoCompraDTO)
            Try
                ' A new ItemPedSI repository executes the text and returns the rows as
                ' VinculoPLItemRequisicaoCompraDTO.
                Return New ItemPedSI().ToList(Of VinculoPLItemRequisicaoCompraDTO)(QueryVinculoPLItemRequsicao(empresa, obra, numeroRequisicao, codItem))

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns the approval history (date and user) of one item. The single query covers both
        ''' the material and the service approval tables, and the AprovacaoPedMat repository
        ''' executes it.
        ''' </summary>
        Public Function ConsultarAprovacoesItemRequisicaoCompra(empresa As Integer, obra As String, numeroRequisicao As Integer, codItem As String) As List(Of AprovacaoItemRequisicaoCompraDTO)
            Try
                Return New AprovacaoPedMat().ToList(Of AprovacaoItemRequisicaoCompraDTO)(QueryAprovacoesItensRequisicaoCompra(empresa, obra, numeroRequisicao, codItem))

            Catch ex As Exception
                Throw ex
            End Try
        End Function
#Region "Queries"
        ''' <summary>
        ''' Selects fifteen aliases from a derived table made of the material and service item
        ''' queries joined with UNION ALL, which keeps duplicate rows. The outer list may name only
        ''' aliases that the first branch produces, because UNION ALL takes its column names from
        ''' that branch.
        ''' </summary>
        Private Function QueryItensRequisicaoCompraPendente(empresaObraSel As String, numeroRequisicao As Integer) As String
            Try
                Dim sql As New StringBuilder
                Dim repReq As New GerRequisicaoCompra
                Dim repItens As New ItensCot_temp

                sql.Append(" SELECT  NumeroRequisicaoItem   
                                ,CodItem
                                ,DescItem 
                                ,NumItemRequisicao
                                ,UnidItem
                                ,QtdeItem
                                ,PrecoItem   
                                ,ValorTotalItem
                                ,DTInicioItem
                                ,EmpresaItem
                                ,DescricaoEmpresaITem
                                ,ObraItem
                                ,DescricaoObraItem
                                ,StatusConfirmacaoItem
                                ,NumeroDoPedido")

                sql.AppendLine(" FROM   (")
                sql.AppendLine(QueryItensRequisicaoMaterialCompraPendente(empresaObraSel, numeroRequisicao))

                ' UNION ALL pairs columns by position, not by name. Both branches list the same
                ' fifteen aliases in the same order, and reordering one branch without the other
                ' would put values under the wrong columns.
                sql.AppendLine("UNION ALL")

                sql.AppendLine(QueryItensRequisicaoServicoCompraPendente(empresaObraSel, numeroRequisicao))


                sql.AppendLine("       ) AS TabItens")

                Return sql.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Wraps the material item SQL from ConsultarItensRequisicoesGeral and renames its columns
        ''' to the shared item aliases. ValorTotalItem is quantity times budget price rounded to two
        ''' places; for example, 3 × 1.111 = 3.333 becomes 3.33.
        ''' </summary>
        Private Function QueryItensRequisicaoMaterialCompraPendente(empresaObraSel As String, numeroRequisicao As Integer) As String
            Try
                Dim sql As New StringBuilder
                Dim repReq As New GerRequisicaoCompra
                Dim repItens As New ItensCot_temp

                sql.Append(" SELECT      Num_ReqComp                     AS NumeroRequisicaoItem   
                                    ,Insumo_temp                     AS CodItem
                                    ,Descr_ins                       AS DescItem 
                                    ,ItemPed_Temp                    AS NumItemRequisicao
                                    ,Unid_temp                       AS UnidItem
                                    ,QtdeCot_temp                    AS QtdeItem
                                    ,PrecoOrc_temp                   AS PrecoItem   
                                    ,ROUND((QtdeCot_temp * PrecoOrc_temp), 2) AS ValorTotalItem
                                    ,DtEntrega_temp                  AS DTInicioItem
                                    ,Empresa_temp                    AS EmpresaItem
                                    ,Desc_emp                        AS DescricaoEmpresaITem
                                    ,Obra_temp                       AS ObraItem
                                    ,descr_obr                       AS DescricaoObraItem
                                    ,Confirmado_temp                 AS StatusConfirmacaoItem
                                    ,NumPedido_temp                  AS NumeroDoPedido")

                sql.AppendLine(" FROM   (")

                ' Only the SQL text of the returned object is used here. It is read from
                ' DefaultView.Source and becomes the derived table between the parentheses.
                repItens = repReq.ConsultarItensRequisicoesGeral(empresaObraSel, numeroRequisicao, "", "", True, False, "", "", "")

                sql.AppendLine(repItens.DefaultView.Source)

                sql.AppendLine("       ) AS TabItens")

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Mirrors the material builder for service items. It takes SQL from
        ''' ConsultarItensServicoRequisicoesGeral with the same arguments and maps the service
        ''' columns onto the same fifteen aliases in the same order.
        ''' </summary>
        Private Function QueryItensRequisicaoServicoCompraPendente(empresaObraSel As String, numeroRequisicao As Integer) As String
            Try
                Dim sql As New StringBuilder
                Dim repReq As New GerRequisicaoCompra
                Dim repItensServ As New ItensCotServ_temp

                sql.Append(" SELECT Num_ReqComp                                            AS NumeroRequisicaoItem   
                                    ,Serv_ServTemp                                     AS CodItem
                                    ,Descr_comp                                        AS DescItem 
                                    ,ItemPed_ServTemp                                  AS NumItemRequisicao
                                    ,Unid_ServTemp                                     AS UnidItem
                                    ,QtdeCot_ServTemp                                  AS QtdeItem
                                    ,PrecoOrc_ServTemp                                 AS PrecoItem   
                                    ,ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2)  AS ValorTotalItem
                                    ,DtInicio_ServTemp                                 AS DTInicioItem
                                    ,Empresa_ServTemp                                  AS EmpresaItem
                                    ,Desc_emp                                          AS DescricaoEmpresaITem
                                    ,Obra_ServTemp                                     AS ObraItem
                                    ,descr_obr                                         AS DescricaoObraItem
                                    ,Confirmado_ServTemp                               AS StatusConfirmacaoItem
                                    ,NumPedido_ServTemp                                AS NumeroDoPedido")

                sql.AppendLine(" FROM   (")

                repItensServ = repReq.ConsultarItensServicoRequisicoesGeral(empresaObraSel, numeroRequisicao, "", "", True, False, "", "", "")

                sql.AppendLine(repItensServ.DefaultView.Source)

                sql.AppendLine("       ) AS TabItens")

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Follows the item-list pattern for a single item code but returns twenty-four aliases,
        ''' adding audit, contract, observation, specification, category and brand columns. It
        ''' leaves out NumeroDoPedido.
        ''' </summary>
        Private Function QueryDetalhesItemRequisicaoCompraPendente(empresaObraSel As String, numeroRequisicao As Integer, codItem As String) As String
            Try
                Dim sql As New StringBuilder

                sql.Append(" SELECT NumeroRequisicaoItem 
                                ,CodItem
                                ,DescItem 
                                ,NumItemRequisicao
                                ,UnidItem
                                ,QtdeItem
                                ,PrecoItem   
                                ,ValorTotalItem
                                ,DTInicioItem
                                ,EmpresaItem
                                ,DescricaoEmpresaITem
                                ,ObraItem
                                ,DescricaoObraItem
                                ,StatusConfirmacaoItem
                                ,QuemAlt
                                ,DataAlt
                                ,contratoItem
                                ,ObservacaoItem 
                                ,EspecificacaoItem 
                                ,CatItem
                                ,CAPItem
                                ,CatMovFinancItem 
                                ,CodMarcaItem
                                ,DescMarcaItem")

                sql.AppendLine(" FROM   (")

                sql.AppendLine(QueryDetalhesItemRequisicaoMaterialCompraPendente(empresaObraSel, numeroRequisicao, codItem))


                ' Both detail branches must produce the twenty-four columns in the same order for
                ' this UNION ALL to line them up.
                sql.AppendLine("UNION ALL")


                sql.AppendLine(QueryDetalhesItemRequisicaoServicoCompraPendente(empresaObraSel, numeroRequisicao, codItem))

                sql.AppendLine("       ) AS TabItens")

                Return sql.ToString

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Unlike the list builder, this one passes the item code as the last argument of
        ''' ConsultarItensRequisicoesGeral. It embeds the text from Query.GenerateSQL("AND") instead
        ''' of DefaultView.Source.
        ''' </summary>
        Private Function QueryDetalhesItemRequisicaoMaterialCompraPendente(empresaObraSel As String, numeroRequisicao As Integer, codItem As String) As String
            Dim sql As New StringBuilder

            Dim repReq As New GerRequisicaoCompra
            Dim repItens As New ItensCot_temp


            Try

                With sql
                    .Append(" SELECT      Num_ReqComp                     AS NumeroRequisicaoItem   
                                    ,Insumo_temp                     AS CodItem
                                    ,Descr_ins                       AS DescItem 
                                    ,ItemPed_Temp                    AS NumItemRequisicao
                                    ,Unid_temp                       AS UnidItem
                                    ,QtdeCot_temp                    AS QtdeItem
                                    ,PrecoOrc_temp                   AS PrecoItem   
                                    ,ROUND((QtdeCot_temp * PrecoOrc_temp), 2) AS ValorTotalItem
                                    ,DtEntrega_temp                  AS DTInicioItem
                                    ,Empresa_temp                    AS EmpresaItem
                                    ,Desc_emp                        AS DescricaoEmpresaITem
                                    ,Obra_temp                       AS ObraItem
                                    ,descr_obr                       AS DescricaoObraItem
                                    ,Confirmado_temp                 AS StatusConfirmacaoItem
                                    ,QuemAlt_temp                    AS QuemAlt
                                    ,DataAlt_temp                    AS DataAlt
                                    ,NumContServico_temp             AS contratoItem
                                    ,OBS_temp                        AS ObservacaoItem 
                                    ,Especificacao_temp              AS EspecificacaoItem 
                                    ,Categ_temp                      AS CatItem
                                    ,Capins_temp                     AS CAPItem
                                    ,CategMovFin_temp                AS CatMovFinancItem 
                                    ,Marca_Temp                      AS CodMarcaItem
                                    ,Descricao_Mar                   AS DescMarcaItem")

                    .AppendLine(" FROM   (")

                    repItens = repReq.ConsultarItensRequisicoesGeral(empresaObraSel, numeroRequisicao, "", "", True, False, "", "", codItem)
                    .AppendLine(repItens.Query.GenerateSQL("AND"))

                    .AppendLine("       ) AS TabItens")
                End With

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Service counterpart of the material detail builder. CatItem, CodMarcaItem and
        ''' DescMarcaItem are filled with '' so the column count and order match the material
        ''' branch.
        ''' </summary>
        Private Function QueryDetalhesItemRequisicaoServicoCompraPendente(empresaObraSel As String, numeroRequisicao As Integer, codItem As String) As String
            Dim sql As New StringBuilder

            Dim repReq As New GerRequisicaoCompra
            Dim repItens As New ItensCotServ_temp

            Try
                With sql

                    .Append(" SELECT      Num_ReqComp                                      AS NumeroRequisicaoItem   
                                    ,Serv_ServTemp                                    AS CodItem
                                    ,Descr_comp                                       AS DescItem 
                                    ,ItemPed_ServTemp                                 AS NumItemRequisicao
                                    ,Unid_ServTemp                                    AS UnidItem
                                    ,QtdeCot_ServTemp                                 AS QtdeItem
                                    ,PrecoOrc_ServTemp                                AS PrecoItem   
                                    ,ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2) AS ValorTotalItem
                                    ,DtInicio_ServTemp                                AS DTInicioItem
                                    ,Empresa_ServTemp                                 AS EmpresaItem
                                    ,Desc_emp                                         AS DescricaoEmpresaITem
                                    ,Obra_ServTemp                                    AS ObraItem
                                    ,descr_obr                                        AS DescricaoObraItem
                                    ,Confirmado_ServTemp                              AS StatusConfirmacaoItem
                                    ,QuemAlt_ServTemp                                 AS QuemAlt
                                    ,DataAlt_ServTemp                                 AS DataAlt
                                    ,Contrato_ServTemp                                AS contratoItem
                                    ,Obs_ServTemp                                     AS ObservacaoItem 
                                    ,Especificacao_ServTemp                           AS EspecificacaoItem 
                                    ,''                                               AS CatItem
                                    ,Cap_ServTemp                                     AS CAPItem
                                    ,CategMovFin_ServTemp                             AS CatMovFinancItem 
                                    ,''                                               AS CodMarcaItem
                                    ,''                                               AS DescMarcaItem")

                    .AppendLine(" FROM   (")

                    repItens = repReq.ConsultarItensServicoRequisicoesGeral(empresaObraSel, numeroRequisicao, "", "", True, False, "", "", codItem)
                    .AppendLine(repItens.Query.GenerateSQL("AND"))

                    .AppendLine("       ) AS TabItens")
                End With

                Return sql.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Prepares text for a single-quoted T-SQL literal by doubling each apostrophe, so OB'1
        ''' becomes OB''1. Nothing becomes an empty string, which yields the literal ''. Callers
        ''' still write the surrounding quotes themselves.
        ''' </summary>
        Private Shared Function EscaparTextoSql(valor As String) As String
            Return If(valor, String.Empty).Replace("'", "''")
        End Function

        ''' <summary>
        ''' Lists the ItemPedSI rows linked to one item of one requisition. The first SELECT handles
        ''' material items, matched through ItensCot_temp and described from InsumosGeral. The
        ''' second handles service items, matched through ItensCotServ_temp and described from
        ''' Composicoes. Each branch joins RequisicaoCompra to turn the order number stored on the
        ''' item into the requisition number used in the filter.
        ''' </summary>
        Private Function QueryVinculoPLItemRequsicao(empresa As Short, obra As String, numeroRequisicao As Integer, codItem As String) As String

            Dim sql As New StringBuilder
            Try

                With sql
                    .AppendLine("SELECT ItemPedSI.Insumo_pedsi    AS CodigoItem,")
                    .AppendLine("       InsumosGeral.Descr_ins    AS DescricaoItem,")
                    .AppendLine("       ItemPedSI.PlMes_pedsi     AS MesPL,")
                    .AppendLine("       ItemPedSI.Qtde_pedsi      AS Quantidade,")
                    .AppendLine("       ItemPedSI.Produto_pedsi   AS NumeroProduto,")
                    .AppendLine("       PlanProd.descricao_ppl    AS DescricaoProduto,")
                    .AppendLine("       ItemPedSI.Servico_pedsi   AS CodigoServico,")
                    .AppendLine("       PlanTotal.Descr_plt       AS DescricaoServico,")
                    .AppendLine("       ItemPedSI.Contrato_pedsi  AS NumeroContrato,")
                    .AppendLine("       Pessoas.nome_pes          AS DescricaoContrato,")
                    ' Any G1G2_ins other than '1' is labelled '2 - Verba'. That includes NULL,
                    ' which appears when the LEFT JOIN to Insumos finds no linked input.
                    .AppendLine("       CASE")
                    .AppendLine("            WHEN Insumos.G1G2_ins = '1' THEN '1 - Qtde'")
                    .AppendLine("            ELSE '2 - Verba'")
                    .AppendLine("       END                       AS DescricaoTipoSI,")
                    .AppendLine("       ItemPedSI.InsVinc_pedsi   AS CodigoInsumoVinculado,")
                    .AppendLine("       InsGeralVinc.Descr_ins    AS DescrInsumoVinculado,")
                    ' The unit comes from the linked input in Insumos when one exists, otherwise
                    ' from the UnidInsumoGeral row flagged Padrao_UnIns = 1. If neither exists,
                    ' the unit is NULL.
                    .AppendLine("       COALESCE(Insumos.Unid_ins, UnidInsumoGeral.CodUn_UnIns) AS Unidade")
                    .AppendLine("FROM   ItemPedSI")
                    .AppendLine("       INNER JOIN ItensCot_temp")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp")
                    .AppendLine("            AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp")
                    .AppendLine("            AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp")
                    .AppendLine("            AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_Temp")
                    ' This join links the order item to its requisition through company, site and
                    ' order number; Num_ReqComp in the WHERE comes from this join.
                    .AppendLine("       INNER JOIN RequisicaoCompra")
                    .AppendLine("            ON  Empresa_ReqComp = ItensCot_temp.Empresa_temp")
                    .AppendLine("            AND Obra_ReqComp = ItensCot_temp.Obra_temp")
                    .AppendLine("            AND NumPed_ReqComp = ItensCot_temp.NumPedido_temp")
                    ' The INNER JOIN to InsumosGeral drops link rows whose code has no general
                    ' input record, unlike the LEFT JOINs that follow.
                    .AppendLine("       INNER JOIN InsumosGeral")
                    .AppendLine("            ON  ItemPedSI.Insumo_pedsi = InsumosGeral.Cod_ins")
                    ' The LEFT JOINs keep the link row even when descriptive data is missing, and
                    ' the affected description columns come back NULL.
                    .AppendLine("       LEFT JOIN Insumos")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins")
                    .AppendLine("            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins")
                    .AppendLine("       LEFT JOIN PlanTotal")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanTotal.Empresa_plt")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = PlanTotal.Obra_plt")
                    .AppendLine("            AND ItemPedSI.Item_pedsi = PlanTotal.Item_plt")
                    .AppendLine("            AND ItemPedSI.Servico_pedsi = PlanTotal.Serv_plt")
                    .AppendLine("            AND ItemPedSI.Produto_pedsi = PlanTotal.Prod_plt")
                    .AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanTotal.Contrato_plt")
                    .AppendLine("       LEFT JOIN PlanProd")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanProd.Empresa_ppl")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = PlanProd.Obra_ppl")
                    .AppendLine("            AND ItemPedSI.Produto_pedsi = PlanProd.Prod_ppl")
                    .AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanProd.Contrato_ppl")
                    .AppendLine("       LEFT JOIN Pessoas")
                    .AppendLine("            ON  PlanProd.CodPes_ppl = Pessoas.cod_pes")
                    .AppendLine("       LEFT JOIN InsumosGeral    AS InsGeralVinc")
                    .AppendLine("            ON  ItemPedSI.InsVinc_pedsi = InsGeralVinc.Cod_ins")
                    .AppendLine("       LEFT JOIN UnidInsumoGeral")
                    .AppendLine("            ON  ItemPedSI.InsVinc_pedsi = UnidInsumoGeral.CodIns_UnIns")
                    .AppendLine("            AND UnidInsumoGeral.Padrao_UnIns = 1")
                    ' Company and requisition number are numeric and go in unquoted, while site
                    ' and item code are text, so they are escaped and quoted. This WHERE applies
                    ' only to the first SELECT, which is why the same filter is repeated after the
                    ' second branch.
                    .AppendLine($"WHERE  Empresa_pedsi = {empresa}")
                    .AppendLine($"       AND Obra_pedsi = '{EscaparTextoSql(obra)}'")
                    .AppendLine($"       AND Insumo_pedsi = '{EscaparTextoSql(codItem)}'")
                    .AppendLine($"       AND Num_ReqComp = {numeroRequisicao}")
                    ' UNION ALL keeps the rows of both branches, so a code found as both an input
                    ' and a composition would appear once from each.
                    .AppendLine("UNION ALL")
                    .AppendLine("SELECT ItemPedSI.Insumo_pedsi    AS CodigoItem,")
                    .AppendLine("       Composicoes.Descr_comp    AS DescricaoItem,")
                    .AppendLine("       ItemPedSI.PlMes_pedsi     AS MesPL,")
                    .AppendLine("       ItemPedSI.Qtde_pedsi      AS Quantidade,")
                    .AppendLine("       ItemPedSI.Produto_pedsi   AS NumeroProduto,")
                    .AppendLine("       PlanProd.descricao_ppl    AS DescricaoProduto,")
                    .AppendLine("       ItemPedSI.Servico_pedsi   AS CodigoServico,")
                    .AppendLine("       PlanTotal.Descr_plt       AS DescricaoServico,")
                    .AppendLine("       ItemPedSI.Contrato_pedsi  AS NumeroContrato,")
                    .AppendLine("       Pessoas.nome_pes          AS DescricaoContrato,")
                    .AppendLine("       CASE")
                    .AppendLine("            WHEN Insumos.G1G2_ins = '1' THEN '1 - Qtde'")
                    .AppendLine("            ELSE '2 - Verba'")
                    .AppendLine("       END                       AS DescricaoTipoSI,")
                    .AppendLine("       ItemPedSI.InsVinc_pedsi   AS CodigoInsumoVinculado,")
                    .AppendLine("       InsGeralVinc.Descr_ins    AS DescrInsumoVinculado,")
                    .AppendLine("       COALESCE(Insumos.Unid_ins, UnidInsumoGeral.CodUn_UnIns) AS Unidade")
                    .AppendLine("FROM   ItemPedSI")
                    ' Service items join ItensCotServ_temp on Serv_ServTemp, yet the code is still
                    ' compared with Insumo_pedsi, so ItemPedSI keeps both kinds of item code in
                    ' that one column.
                    .AppendLine("       INNER JOIN ItensCotServ_temp")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = ItensCotServ_temp.Empresa_Servtemp")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = ItensCotServ_temp.Obra_Servtemp")
                    .AppendLine("            AND ItemPedSI.NumPedido_pedsi = ItensCotServ_temp.NumPedido_Servtemp")
                    .AppendLine("            AND ItemPedSI.Insumo_pedsi = ItensCotServ_temp.Serv_ServTemp")
                    .AppendLine("            AND ItemPedSI.ItemPed_pedsi = ItensCotServ_temp.ItemPed_Servtemp")
                    .AppendLine("       INNER JOIN RequisicaoCompra")
                    .AppendLine("            ON  Empresa_ReqComp = ItensCotServ_temp.Empresa_Servtemp")
                    .AppendLine("            AND Obra_ReqComp = ItensCotServ_temp.Obra_Servtemp")
                    .AppendLine("            AND NumPed_ReqComp = ItensCotServ_temp.NumPedido_Servtemp")
                    ' The INNER JOIN to Composicoes drops service link rows whose code has no
                    ' composition record.
                    .AppendLine("       INNER JOIN Composicoes")
                    .AppendLine("            ON  ItemPedSI.Insumo_pedsi = Composicoes.Cod_comp")
                    .AppendLine("       LEFT JOIN Insumos")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins")
                    .AppendLine("            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins")
                    .AppendLine("       LEFT JOIN PlanTotal")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanTotal.Empresa_plt")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = PlanTotal.Obra_plt")
                    .AppendLine("            AND ItemPedSI.Item_pedsi = PlanTotal.Item_plt")
                    .AppendLine("            AND ItemPedSI.Servico_pedsi = PlanTotal.Serv_plt")
                    .AppendLine("            AND ItemPedSI.Produto_pedsi = PlanTotal.Prod_plt")
                    .AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanTotal.Contrato_plt")
                    .AppendLine("       LEFT JOIN PlanProd")
                    .AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanProd.Empresa_ppl")
                    .AppendLine("            AND ItemPedSI.Obra_pedsi = PlanProd.Obra_ppl")
                    .AppendLine("            AND ItemPedSI.Produto_pedsi = PlanProd.Prod_ppl")
                    .AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanProd.Contrato_ppl")
                    .AppendLine("       LEFT JOIN Pessoas")
                    .AppendLine("            ON  PlanProd.CodPes_ppl = Pessoas.cod_pes")
                    .AppendLine("       LEFT JOIN InsumosGeral    AS InsGeralVinc")
                    .AppendLine("            ON  ItemPedSI.InsVinc_pedsi = InsGeralVinc.Cod_ins")
                    .AppendLine("       LEFT JOIN UnidInsumoGeral")
                    .AppendLine("            ON  ItemPedSI.InsVinc_pedsi = UnidInsumoGeral.CodIns_UnIns")
                    .AppendLine("            AND UnidInsumoGeral.Padrao_UnIns = 1")
                    ' Same filter as the first branch, applied to the service rows.
                    .AppendLine($"WHERE  Empresa_pedsi = {empresa}")
                    .AppendLine($"       AND Obra_pedsi = '{EscaparTextoSql(obra)}'")
                    .AppendLine($"       AND Insumo_pedsi = '{EscaparTextoSql(codItem)}'")
                    .AppendLine($"       AND Num_ReqComp = {numeroRequisicao}")
                End With
                Return sql.ToString()

            Catch
                Throw

            End Try
        End Function

        ''' <summary>
        ''' Builds the approval history of one item from two sources. Material approvals come from
        ''' AprovacaoPedMat, matched on Insumo_ApPedM, and service approvals from AprovacaoPedServ,
        ''' matched on Serv_ApPedS. Each is joined to RequisicaoCompra to filter by requisition
        ''' number. String.Format fills placeholders {0} to {3} and {4} to {7} with the same four
        ''' values, one set per branch.
        ''' </summary>
        Private Function QueryAprovacoesItensRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer, itemDaRequisicao As String) As String
            Try
                Dim sql As New StringBuilder
                Dim repReq As New GerRequisicaoCompra
                Dim repItens As New ItensCot_temp

                ' Both branches alias their columns Data and Usuario so UNION ALL lines them up.
                ' Reusing the alias apm in each branch is allowed because each SELECT has its own
                ' scope. The returned list has no ORDER BY, so approvals arrive in no fixed order.
                sql.Append(String.Format(" SELECT DataAprov_ApPedM AS Data,
                                      UsrAprov_ApPedM AS Usuario
	                             FROM AprovacaoPedMat apm
                                INNER JOIN RequisicaoCompra rc
                                ON apm.Empresa_ApPedM = rc.Empresa_ReqComp
                                AND apm.Obra_ApPedM = rc.Obra_ReqComp
                                AND apm.NumPedido_ApPedM = rc.NumPed_ReqComp
                                WHERE rc.Empresa_ReqComp = {0}
                                  AND rc.Obra_ReqComp = '{1}'
                                  AND rc.Num_ReqComp = {2}
                                  AND apm.Insumo_ApPedM = '{3}'
                          UNION ALL
                          SELECT DataAprov_ApPedS AS Data,
                                      UsrAprov_ApPedS AS Usuario
	                             FROM AprovacaoPedServ apm
                                INNER JOIN RequisicaoCompra rc
                                ON apm.Empresa_ApPedS = rc.Empresa_ReqComp
                                AND apm.Obra_ApPedS = rc.Obra_ReqComp
                                AND apm.NumPedido_ApPedS = rc.NumPed_ReqComp
                                WHERE rc.Empresa_ReqComp = {4}
                                  AND rc.Obra_ReqComp = '{5}'
                                  AND rc.Num_ReqComp = {6}
                                  AND apm.Serv_ApPedS = '{7}'", empresa, EscaparTextoSql(obra), numeroRequisicao, EscaparTextoSql(itemDaRequisicao),
                                                                  empresa, EscaparTextoSql(obra), numeroRequisicao, EscaparTextoSql(itemDaRequisicao)))

                Return sql.ToString

            Catch ex As Exception
                Throw
            End Try
        End Function

#End Region

#End Region

#End Region

#End Region

#Region "Properties"
        Public Property CatItem As String
        Public Property CAPItem As String
        Public Property CatMovFinancItem As String
        Public Property QuemAlt As String
        Public Property DataAlt As Date

#End Region

    End Class




End Namespace
