' Lists service items of purchase requisitions together with their order, composition, company,
' site, direct-billing contract and best-supplier comparison data, filtered by the caller's
' criteria. The statement is assembled from two query objects. The first supplies the column list
' and joins, and raw joins to Pessoas are appended after it. A second, fresh object supplies the
' company/site join, the WHERE filters and the ordering, and its generated text is appended after
' the first. Its leading SELECT header is then stripped so that both fragments read as one
' statement, which is executed and loaded into the returned object.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio._Cadastros
Imports UAU.Repositorio
Imports UAU.Repositorio._Compras
Imports UAU.Repositorio._Cadastro
Imports Talledex.UAU.Interfaces.Requisicoes
Imports UAU.Seguranca
Imports Talledex.UAU.Interfaces.Pedido
Imports Talledex.UAU.Interfaces.Configs
Imports Talledex.UAU.Injector.Cadastros
Imports Talledex.UAU.Cobranca.Services
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Interfaces.Cotacao
Imports Talledex.UAU.Interfaces.Infra.Services.ParamConfig
Imports Talledex.UAU.Interfaces.Engenharia.Orcamento.Planilha
Imports Talledex.UAU.Interfaces.Engenharia.Orcamento.Composicao
Imports Talledex.UAU.Repositorio._Engenharia
Imports Talledex.UAU.Injector.Engenharia

#Region "GerRequisicaoCompra"

#Region "GerRequisicaoCompra.ConsultarItensServicoRequisicoesGeral"

''' -----------------------------------------------------------------------------
''' <summary>
''' Esta classe é responsável pelo gerenciamento das Requisições de Compra 
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class GerRequisicaoCompra
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Método para retonar os ítens da Requisição de Compra
    ''' </summary>
    ''' <param name="empresaObra">Código da empresa e obra, separados por vírugula</param>
    ''' <param name="numRequicao">Número da Requisão de Compras para filtrar</param>
    ''' <param name="dataInicio">Data Inicial da Requisão de Compras para filtrar</param>
    ''' <param name="dataFim">Data Final da Requisão de Compras para filtrar</param>
    ''' <param name="filtroSemHierarq">Se deve retornar com Sub-tolatalização ou não</param>
    ''' <param name="retornaItensExcluidos">Se deve retornar ou não itens excluídos</param>
    ''' <param name="codigoFornecedor">Código do fornecedor da requisição</param>
    ''' <param name="estagioRequisicao">Estágio da requisição de compra</param>
    ''' <param name="servicoRequisicao">Codigo do Servico buscado nos itens da requisição de compra</param>
    ''' <returns>ItensCotServ_temp</returns>
    ''' -----------------------------------------------------------------------------
    Public Function ConsultarItensServicoRequisicoesGeral(empresaObra As String, Optional numRequicao As Int32 = -1, Optional dataInicio As String = "", Optional dataFim As String = "", Optional filtroSemHierarq As Boolean = False, Optional retornaItensExcluidos As Boolean = True, Optional codigoFornecedor As String = "", Optional estagioRequisicao As String = "", Optional servicoRequisicao As String = "") As Repositorio.ItensCotServ_temp
        Dim itensCotServ_temp As New Repositorio.ItensCotServ_temp
        ' These instances are used only for column names and to tear off WHERE parameters on their
        ' columns; they are never loaded themselves.
        Dim pedidos As New Repositorio.Pedidos
        Dim requisicaoCompra As New Repositorio.RequisicaoCompra
        Dim parameter As WhereParameter
        Dim stringBuilder As New StringBuilder
        Try
            With itensCotServ_temp
                .Query.AddResultExpression("ItensCotServ_temp.* ")
                ' Style 103 (dd/mm/yyyy) drops the time part so DataAlt holds midnight of the
                ' change day, while style 108 on the next line keeps only hh:mi:ss.
                .Query.AddResultExpression("CONVERT(DATETIME, Convert(VARCHAR(10), DataAlt_ServTemp, 103), 103)", "DataAlt")
                .Query.AddResultExpression("CONVERT(varchar,DataAlt_ServTemp,108)", "HoraAlt")
                .Query.AddResultColumn(Pedidos.ColumnNames.CasaDecQtde_Ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.CasaDecPreco_Ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Quem_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.DtPedido_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Obra_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.ObsPedido_ped)
                .Query.AddResultColumn(Pedidos.ColumnNames.Tipo_ped)
                .Query.AddResultExpression("CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103)", "DtPedido")
                .Query.AddResultExpression("CONVERT(varchar,DtPedido_Ped,108)", "HoraPedido")
                .Query.AddResultExpression("COALESCE(Composicoes.Descr_comp,'Registro não encontrado') ", "Descr_comp")
                .Query.AddResultColumn(Composicoes.ColumnNames.Categ_comp)
                .Query.AddResultColumn(Composicoes.ColumnNames.Cap_Comp)
                ' Rounded to two decimals: a quantity of 3 at a budget price of 2.333 gives 6.999,
                ' returned as 7.00.
                .Query.AddResultExpression("ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2)", "VlTotal")
                .Query.AddResultColumn(RequisicaoCompra.ColumnNames.Num_ReqComp)
                ' A requisition with no purchase order stored as 0 is returned as NULL instead of
                ' 0.
                .Query.AddResultExpression("CASE WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL ELSE NumOC_ReqComp END", "NumOC_ReqComp")
                .Query.AddResultColumn(RequisicaoCompra.ColumnNames.Estagio_ReqComp)
                .Query.AddResultColumn(RequisicaoCompra.ColumnNames.NumAc_ReqComp)
                .Query.AddResultColumn(RequisicaoCompra.ColumnNames.NumReqG_ReqComp)
                .Query.AddResultColumn(RequisicaoCompra.ColumnNames.Origem_ReqComp)
                .Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
                .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
                .Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
                .Query.AddResultColumn(Obras.ColumnNames.Uf_obr)
                .Query.AddResultColumn(RequisicoesFaturamentoDireto.ColumnNames.Contrato_rfd)
                .Query.AddResultExpression("CASE WHEN CodFornMin_CompTemp IS NULL THEN '' ELSE CAST([CodFornMin_CompTemp] AS VARCHAR) + ' - ' + [FornMin].[nome_pes] END [CodFornMin_CompTemp]")
                .Query.AddResultColumn(ItensCotComparativos_temp.ColumnNames.PrecoMin_CompTemp)
                .Query.AddResultExpression("CASE WHEN CodFornMeta_CompTemp IS NULL THEN '' ELSE CAST([CodFornMeta_CompTemp] AS VARCHAR) + ' - ' + [FornMeta].[nome_pes] END [CodFornMeta_CompTemp]")
                .Query.AddResultColumn(ItensCotComparativos_temp.ColumnNames.PrecoMeta_CompTemp)
                .Query.AddResultExpression("CASE WHEN CodFornFat_CompTemp IS NULL THEN '' ELSE CAST([CodFornFat_CompTemp] AS VARCHAR) + ' - ' + [FornFat].[nome_pes] END [CodFornFat_CompTemp]")
                .Query.AddResultColumn(ItensCotComparativos_temp.ColumnNames.PrecoFat_CompTemp)
                .Query.AddResultExpression("CASE WHEN CodFornMinGeral_CompTemp IS NULL THEN '' ELSE cast([CodFornMinGeral_CompTemp] AS VARCHAR) + ' - ' + [FornMinGeral].[nome_pes] END [CodFornMinGeral_CompTemp]")
                .Query.AddResultColumn(ItensCotComparativos_temp.ColumnNames.PrecoMinGeral_CompTemp)
                ' Inner joins drop any item whose composition, order, requisition, company or site
                ' row is missing.
                .Joins.Add("Composicoes", JoinParameter.enumJoinType.Inner)
                .Joins("Composicoes").Serv_ServTemp.JoinColumn = Composicoes.ColumnNames.Cod_comp
                .Joins.Add(Pedidos.es.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(Pedidos.es.TableName).Empresa_ServTemp.JoinColumn = Pedidos.ColumnNames.Empresa_ped
                .Joins(Pedidos.es.TableName).Obra_ServTemp.JoinColumn = Pedidos.ColumnNames.Obra_ped
                .Joins(Pedidos.es.TableName).NumPedido_ServTemp.JoinColumn = Pedidos.ColumnNames.Cod_ped
                .Joins.Add(RequisicaoCompra.es.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(RequisicaoCompra.es.TableName).Empresa_ServTemp.JoinColumn = RequisicaoCompra.ColumnNames.Empresa_ReqComp
                .Joins(RequisicaoCompra.es.TableName).Obra_ServTemp.JoinColumn = RequisicaoCompra.ColumnNames.Obra_ReqComp
                .Joins(RequisicaoCompra.es.TableName).NumPedido_ServTemp.JoinColumn = RequisicaoCompra.ColumnNames.NumPed_ReqComp
                ' This is a left join, so items whose requisition has no direct-billing record are
                ' kept with a null Contrato_rfd. It matches on the item's company and on the
                ' requisition's ReqFatDireto_ReqComp equal to Num_rfd.
                .Joins.Add("RequisicoesFaturamentoDireto", JoinParameter.enumJoinType.Left)
                .Joins("RequisicoesFaturamentoDireto").Empresa_ServTemp.JoinColumn = RequisicoesFaturamentoDireto.ColumnNames.Empresa_rfd
                .Joins("RequisicoesFaturamentoDireto").AddJoinCondition(.Joins(RequisicaoCompra.es.TableName), RequisicaoCompra.Parameters.ReqFatDireto_ReqComp, WhereParameter.Operand.Equal).JoinColumn = RequisicoesFaturamentoDireto.ColumnNames.Num_rfd
                ' This is also a left join, so items without a comparative row keep null prices
                ' and fall into the '' branch of the supplier expressions.
                .Joins.Add(ItensCotComparativos_temp.es.TableName, JoinParameter.enumJoinType.Left)
                .Joins(ItensCotComparativos_temp.es.TableName).Empresa_ServTemp.JoinColumn = ItensCotComparativos_temp.ColumnNames.Empresa_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).Obra_ServTemp.JoinColumn = ItensCotComparativos_temp.ColumnNames.Obra_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).NumPedido_ServTemp.JoinColumn = ItensCotComparativos_temp.ColumnNames.NumPed_CompTemp
                .Joins(ItensCotComparativos_temp.es.TableName).Serv_ServTemp.JoinColumn = ItensCotComparativos_temp.ColumnNames.InsServ_CompTemp
                .Joins.Add(Empresas.es.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(Empresas.es.TableName).Empresa_ServTemp.JoinColumn = Empresas.ColumnNames.Codigo_emp

                .Joins.Add(Obras.es.TableName, JoinParameter.enumJoinType.Inner)
                .Joins(Obras.es.TableName).Empresa_ServTemp.JoinColumn = Obras.ColumnNames.Empresa_obr
                .Joins(Obras.es.TableName).Obra_ServTemp.JoinColumn = Obras.ColumnNames.Cod_obr
            End With

            'Join com Pessoas (fornecedores do comparativo)
            stringBuilder.AppendLine(itensCotServ_temp.Query.GenerateSQL("AND") & vbCrLf &
                                            " LEFT JOIN [Pessoas] As FornMin On FornMin.cod_pes = CodFornMin_CompTemp
                   LEFT JOIN [Pessoas] As FornMeta On FornMeta.cod_pes = CodFornMeta_CompTemp
                   LEFT JOIN [Pessoas] As FornFat On fornfat.cod_pes = CodFornFat_CompTemp
                   LEFT JOIN [Pessoas] As FornMinGeral On FornMinGeral.cod_pes = CodFornMinGeral_CompTemp
")

            ' A fresh instance is needed so that the second GenerateSQL call yields only the
            ' company/site join, filters and ordering, without repeating the first fragment's
            ' columns and joins.
            itensCotServ_temp = New Repositorio.ItensCotServ_temp
            With itensCotServ_temp
                ' empresaObra is split by fn_ListEmpObr using ',' as separator. The inner join
                ' then keeps only items whose company and site pair appears in that list. Doubling
                ' apostrophes keeps the value inside its SQL string literal.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner,
                                True)
                .Joins("EmpObras").Empresa_ServTemp.JoinColumn = "Empresa"
                .Joins("EmpObras").Obra_ServTemp.JoinColumn = "Obra"

                'Não retona itens excluídos
                If Not retornaItensExcluidos Then
                    ' With UseParameter False the 0 is written straight into the SQL, so only
                    ' items whose flag is 0 remain.
                    .Where.Excluido_Servtemp.Value = 0
                    .Where.Excluido_Servtemp.UseParameter = False
                End If

                If Not String.IsNullOrEmpty(servicoRequisicao) Then
                    parameter = .Where.TearOff.Serv_ServTemp
                    ' Every filter below uses UseParameter False, so each value is inlined as SQL
                    ' text. Text values are therefore wrapped in quotes with apostrophes doubled:
                    ' an input like O'X becomes 'O''X'.
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.Equal
                    parameter.Value = "'" + Replace(servicoRequisicao, "'", "''") + "'"
                    .Query.AddWhereParemeter(parameter)
                End If

                If codigoFornecedor <> "" Then
                    ' The parameter is torn off the RequisicaoCompra instance but added to this
                    ' query, so it refers to the joined RequisicaoCompra column. Because the
                    ' operator is LIKE and no wildcards are added, the match is exact unless the
                    ' caller includes % or _.
                    parameter = requisicaoCompra.Where.TearOff.CodForn_ReqComp
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.Like
                    parameter.Value = "'" + Replace(codigoFornecedor, "'", "''") + "'"
                    .Query.AddWhereParemeter(parameter)
                End If

                If estagioRequisicao <> "" Then
                    ' Same LIKE behaviour as the supplier filter: it is exact unless the caller
                    ' passes wildcards.
                    parameter = requisicaoCompra.Where.TearOff.Estagio_ReqComp
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.Like
                    parameter.Value = "'" + Replace(estagioRequisicao, "'", "''") + "'"
                    .Query.AddWhereParemeter(parameter)
                End If

                'Definido o número da Requisição para filtrar
                If numRequicao <> -1 Then
                    parameter = requisicaoCompra.Where.TearOff.Num_ReqComp
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.Equal
                    ' The number is inlined unquoted, since it is an integer.
                    parameter.Value = numRequicao
                    .Query.AddWhereParemeter(parameter)
                End If

                'Definido a data da Requisição para filtrar
                If dataInicio <> "" And dataFim <> "" Then
                    parameter = pedidos.Where.TearOff.DtPedido_ped
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.MoreEqual
                    parameter.Value = "'" + Replace(dataInicio, "'", "''") + "'"
                    .Query.AddWhereParemeter(parameter)

                    parameter = pedidos.Where.TearOff.DtPedido_ped
                    parameter.UseParameter = False
                    parameter.Operator = WhereParameter.Operand.LessEqual
                    ' The upper bound becomes the last datetime tick of the end day: for a day D,
                    ' DATEDIFF from 0 plus 1 gives midnight of D+1, and subtracting 3 ms gives D
                    ' 23:59:59.997. This includes orders made at any time on D.
                    parameter.Value = "DATEADD(MILLISECOND, -3, DATEADD(DAY, DATEDIFF(DAY, 0, '" + Replace(dataFim, "'", "''") + "') + 1, 0))"
                    .Query.AddWhereParemeter(parameter)
                End If

                'Se não for para filtrar por hieraquia, então coloca-se um order by para os itens
                If Not filtroSemHierarq Then
                    .Query.AddOrderBy(ItensCotServ_temp.ColumnNames.ItemPed_ServTemp, WhereParameter.Dir.ASC)
                    .Query.AddOrderBy(ItensCotServ_temp.ColumnNames.NumPedido_ServTemp, WhereParameter.Dir.DESC)
                End If
            End With

            stringBuilder.AppendLine(vbCrLf & itensCotServ_temp.Query.GenerateSQL("AND") & vbCrLf)

            ' Removing this exact header from the combined text leaves the second fragment's join,
            ' WHERE and ORDER BY following the first fragment's joins as one statement. The first
            ' fragment is left untouched because its column list differs from this header.
            Dim consulta As String = Replace(stringBuilder.ToString, "SELECT ItensCotServ_temp.* FROM ItensCotServ_temp", "").ToString

            ' The assembled text runs against the second instance, which holds the rows that are
            ' returned.
            itensCotServ_temp.loadDefaultView(consulta)
            Return itensCotServ_temp
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact; nothing is
            ' caught or logged here.
            Throw
        End Try
    End Function

End Class

#End Region

#End Region
