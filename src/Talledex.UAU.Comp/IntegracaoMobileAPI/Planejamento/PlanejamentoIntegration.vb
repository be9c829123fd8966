' Serves planning data to the mobile API by building SQL text, running it through repository
' objects and mapping the rows to DTOs. The per-month insumo lookup takes its query from the
' GerPlanejamento field, while the general lookup builds one in GetQueryInsumosGeralPL with
' optional month, text and page filters. ConsultarMesPlPorObra lists a site's planning months from
' its start and end dates, leaving out months found in Volta. Text values these methods put into
' SQL themselves have their single quotes doubled, and the public methods rethrow any failure to
' the caller.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports Talledex.UAU.Repositorio

Namespace IntegracaoMobileAPI.Planejamento

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class PlanejamentoIntegration

        ''' <summary>
        ''' Created in the constructor and used only to supply the query text for the per-month
        ''' lookup.
        ''' </summary>
        Dim _Gerenciadora As GerPlanejamento

        Public Sub New()
            ' inicializando proximas gerenciadoras
            _Gerenciadora = New GerPlanejamento
        End Sub

        ''' <summary>
        ''' Runs the GerPlanejamento query for one site and month, reads the rows as MesPLInsumoDTO
        ''' and copies ten fields into each InsumoMesDTO; any other DTO fields keep their defaults.
        ''' </summary>
        Public Function ConsultarInsumosPlanejadosPorObraMesPl(ByVal empresa As Integer, ByVal obra As String, ByVal mesReferencia As Date) As List(Of InsumoMesDTO)
            Try
                Dim csiBus As New Repositorio.CompIns
                Dim lista As New List(Of MesPLInsumoDTO)
                csiBus.LoadFromSqlRepository(_Gerenciadora.QueryConsultarInsumosPlanejadosPorObraMesPl(empresa, obra, mesReferencia))
                lista = csiBus.GetToList(Of MesPLInsumoDTO)()

                ' Qdade_si becomes Quantidade and Desc_cger becomes DescricaoCategoria, the same
                ' aliases GetQueryInsumosGeralPL gives these columns.
                Return lista.Select(Function(x) New InsumoMesDTO() With {.Item = x.Item_cins, .Produto = x.Prod_cins, .Contrato = x.Contrato_cins, .Servico = x.Comp_cins, .Insumo = x.Ins_cins, .MesReferencia = x.Mes_cins, .Quantidade = x.Qdade_si, .Preco = x.preco_cins, .CategoriaInsumo = x.CatIns_ins, .DescricaoCategoria = x.Desc_cger}).ToList()
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Passes every filter straight to GetQueryInsumosGeralPL, so a Nothing month, empty text
        ''' or page 0 each switch that filter off.
        ''' </summary>
        Public Function ConsultarInsumosPlanejados(ByVal empresa As Integer, ByVal obra As String, Optional ByVal mesReferencia As Date = Nothing, Optional ByVal textoPesquisa As String = "", Optional ByVal page As Integer = 0, Optional ByVal pageSize As Integer = 0) As List(Of InsumoMesDTO)
            Try
                Dim csiBus As New Repositorio.InsumosGeral
                Dim lista As New List(Of InsumoMesDTO)

                Return csiBus.ToList(Of InsumoMesDTO)(GetQueryInsumosGeralPL(empresa, obra, mesReferencia, textoPesquisa, page, pageSize))

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the first day of each month from the site's earliest start to its latest end,
        ''' minus months with a Volta row for the same company and site; an unknown site yields an
        ''' empty list.
        ''' </summary>
        Public Function ConsultarMesPlPorObra(ByVal empresa As Integer, ByVal obra As String) As List(Of Date)
            Try
                Dim listRetorno As New List(Of Date)

                Dim voltas As New List(Of Date)
                Dim obrBus As New Repositorio.Obras
                Dim lista As New List(Of MesPLObraDTO)
                ' Grouping by company and site collapses any number of Obras rows into one row
                ' with the earliest start and latest end; a site code A'B is sent as A''B.
                obrBus.LoadFromSqlRepository(String.Format("SELECT Empresa_obr AS Empresa, cod_obr AS Obra,
                                                    MIN(dtini_obr) AS InicioObra, MAX(dtfim_obr) AS TerminoObra
                                            FROM   Obras
                                            WHERE  Empresa_obr = {0} AND cod_obr = '{1}'
                                            GROUP  BY Empresa_obr, cod_obr", empresa, Replace(obra, "'", "''")))

                ' No Obras row means no dates to walk, so the empty list returns before any date
                ' conversion.
                If obrBus.RowCount = 0 Then
                    Return listRetorno
                End If

                ' Only the start's year and month are used, while the end is compared as a full
                ' date, so the end month's first day always falls within the loop.
                Dim dataInicioObra = CDate(obrBus.GetColumn("InicioObra"))
                Dim dataFimObra As Date = CDate(obrBus.GetColumn("TerminoObra"))

                'Workaround para garantir que Retorne todos os meses entre o Inicio e Término da Obra
                Dim dataCurrent As Date = New Date(dataInicioObra.Year, dataInicioObra.Month, 1)
                ' Loads all Volta rows of the site once, so the loop checks months in memory
                ' instead of querying per month.
                Dim volBus As New Repositorio.Volta
                volBus.LoadFromSqlRepository(String.Format("SELECT * FROM Volta WHERE Empresa_vo = {0} AND Obra_vo = '{1}'", empresa, Replace(obra, "'", "''")))
                ' Only Mes_vo is kept, and the loop compares just its year and month, so its day
                ' and time have no effect.
                voltas = volBus.GetToList(Of Repositorio.VoltaInfo).Select(Function(x) x.Mes_vo).ToList()
                ' Steps start from the first day of the start month, so every listed date is a
                ' month start, and a Volta month is skipped when its year and month match.
                While dataCurrent <= dataFimObra
                    ' Both branches advance one month, so the loop ends; a start on day 15 of
                    ' month 1 and an end on day 10 of month 4, with a Volta row in month 3, yield
                    ' the first days of months 1, 2 and 4.
                    If voltas.Exists(Function(x) x.Year = dataCurrent.Year AndAlso x.Month = dataCurrent.Month) Then
                        dataCurrent = dataCurrent.AddMonths(1)
                    Else
                        listRetorno.Add(dataCurrent)
                        dataCurrent = dataCurrent.AddMonths(1)
                    End If
                End While

                Return listRetorno

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds, without running it, the general planned-insumo query for one company and site; a
        ''' Nothing month, empty search text or page 0 each leave that filter out.
        ''' </summary>
        Private Function GetQueryInsumosGeralPL(ByVal empresa As Integer, ByVal obras As String, Optional ByVal mesReferencia As Date = Nothing, Optional ByVal textoPesquisa As String = "", Optional ByVal page As Integer = 0, Optional ByVal pageSize As Integer = 0) As String
            ' A Date set to Nothing holds Date.MinValue, which is how "no month" is detected;
            ' otherwise the value RetornaInicioFimMes returns for InicioMes, formatted by
            ' FormatarDataBD, becomes an equality test on Mes_cins.
            Dim mesFiltro = IIf(mesReferencia = Nothing, "", String.Format(" AND Mes_cins = {0} ", FormatarDataBD(RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesReferencia), False)))

            ' The textoPesquisa parameter is reused to hold the SQL fragment: empty input stays
            ' empty, and any other text becomes a LIKE test on Cod_ins or Descr_ins, with quotes
            ' doubled in both places.
            textoPesquisa = IIf(String.IsNullOrEmpty(textoPesquisa), textoPesquisa, String.Format(" AND (Cod_ins LIKE '%{0}%' OR Descr_ins LIKE '%{1}%') ", Replace(textoPesquisa, "'", "''"), Replace(textoPesquisa, "'", "''")))

            ' Both fragments land after the PlanTotal join's ON conditions, so they filter as part
            ' of that inner join. The WHERE keeps rows with positive price and coefficient,
            ' G1G2_ins equal to 2, and either no PlanInsumo match or AtInat_pi of 0. RowN numbers
            ' rows by Descr_ins then Cod_ins, and TotalPage counts all filtered rows before any
            ' paging, not pages.
            Dim query = String.Format("SELECT Item, Produto, Contrato, Servico, Insumo, MesReferencia, Quantidade, Preco, TotalPage, Descricao, Unidade, DescricaoServico, CategoriaInsumo, DescricaoCategoria
                            FROM   ( 
                                       SELECT CompIns.Item_cins                                     AS Item,
                                              CompIns.Prod_cins                                     AS Produto,
                                              CompIns.Contrato_cins                                 AS Contrato,
                                              CompIns.Comp_cins                                     AS Servico,
                                              PlanTotal.Descr_plt                                   AS DescricaoServico,
                                              CompIns.Ins_cins                                      AS Insumo,
                                              CompIns.Mes_cins                                      AS MesReferencia,
                                              sp.Qdade_si                                           AS Quantidade,
                                              CompIns.preco_cins                                    AS Preco,
                                              i.Descr_ins			                                AS Descricao,
                                              COALESCE(UnIns.CodUn_UnIns, i.Unid_ins)	            AS Unidade,
                                              i.CatIns_ins			                                AS CategoriaInsumo,
                                              ci.Desc_cger			                                AS DescricaoCategoria,	
                                              ROW_NUMBER() OVER(ORDER BY Descr_ins, Cod_ins ASC)    AS RowN,
                                              COUNT(*) OVER()                                       AS TotalPage
                                       FROM   CompIns WITH(NOLOCK)
                                              INNER JOIN dbo.Insumos  AS i
                                                   ON  i.Cod_ins = CompIns.Ins_cins
                                                   AND i.Empresa_ins = CompIns.Empresa_cins
                                                   AND i.Obra_ins = CompIns.Obra_cins
                                              LEFT  JOIN CategoriasDeInsumo ci ON ci.Codigo_cger = i.CatIns_ins  
                                              LEFT  JOIN UnidInsumoGeral AS UnIns ON i.Cod_ins = UnIns.CodIns_UnIns AND UnIns.Padrao_UnIns = 1
                                              INNER JOIN SiPend       AS sp
                                                   ON  sp.Prod_si = CompIns.Prod_cins
                                                   AND sp.Comp_si = CompIns.Comp_cins
                                                   AND sp.PlMes_si = CompIns.Mes_cins
                                                   AND sp.Item_si = CompIns.Item_cins
                                                   AND sp.Obra_si = CompIns.Obra_cins
                                                   AND sp.Empresa_si = CompIns.Empresa_cins
                                                   AND sp.Ins_si = CompIns.Ins_cins
                                                   AND sp.Contrato_si = CompIns.Contrato_cins
                                              LEFT JOIN PlanInsumo AS pi1
                                                  ON pi1.Empresa_pi = sp.Empresa_si
                                                  AND pi1.Obra_pi = sp.Obra_si
                                                  AND pi1.Prod_pi = sp.Prod_si
                                                  AND pi1.Contrato_pi = sp.Contrato_si
                                                  AND pi1.Item_pi = sp.Item_si
                                                  AND pi1.Serv_pi = sp.Comp_si
                                                  AND pi1.CodIns_pi = sp.Ins_si  
                                              INNER JOIN PlanTotal 
                                                   ON CompIns.Empresa_cins = PlanTotal.Empresa_plt 
                                                   AND CompIns.Obra_cins = PlanTotal.Obra_plt 
                                                   AND CompIns.Item_cins = PlanTotal.Item_plt
                                                   AND Compins.Prod_cins = PlanTotal.Prod_plt
                                                   AND CompIns.Contrato_cins = PlanTotal.Contrato_plt
                                                   AND CompIns.Comp_cins = PlanTotal.Serv_plt

                                                   {0} 
                                                   {1}
                                       WHERE  Empresa_cins = {2}
                                              AND Obra_cins = '{3}'
                                              AND Preco_cins > 0
                                              AND Coef_cins > 0
                                              AND i.G1G2_ins = 2
                                              AND ISNULL(pi1.AtInat_pi, 0) = 0
                            ) AS Tab ", mesFiltro, textoPesquisa, empresa, Replace(obras, "'", "''"))

            ' Pages start at 1: @page holds page - 1, and rows with RowN from 1 + pageSize*@page
            ' to pageSize + pageSize*@page are kept, so page 3 with pageSize 10 returns rows 21 to
            ' 30; with pageSize 0 the range is empty.
            If page > 0 Then
                Return String.Format("DECLARE @page AS INT
                        SET @page = {0} 
                            {1} 
                        WHERE Tab.RowN >= 1+{2}*@page AND Tab.RowN <= {3}+{4}*@page",
                        page - 1, query, pageSize, pageSize, pageSize)
            End If

            ' With page 0 or less the unpaged query returns every filtered row, each still
            ' carrying TotalPage.
            Return query
        End Function

    End Class

End Namespace
