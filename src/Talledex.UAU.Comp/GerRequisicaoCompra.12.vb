' Reads and saves purchase requisitions and their quoted material and service items. Some methods
' build one SQL statement with String.Format, doubling quotes in the construction text, and hand
' it to a loader. Others set equality filters on a repository object and load them joined with
' AND. Every method works only on objects it creates during the call, so no state is shared
' between calls and no call order is required. Failures are rethrown unchanged.
Imports System.Text
Imports Talledex.UAU.Infra
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra.Attributes
Imports Talledex.UAU.Infra.Validation
Imports Talledex.UAU.Seguranca.Interfaces
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.DAL.Contracts
Imports Talledex.UAU.Infra.Cache

Partial Public Class GerRequisicaoCompra

    ''' <summary>
    ''' Lists the material and service items of one requisition, with their quoted prices and
    ''' comparison suppliers, as a single recordset. Material rows come from ItensCot_temp and
    ''' service rows from ItensCotServ_temp.
    ''' </summary>
    Public Function ConsultarMaterialServicosRequisicaoCompra(empresa As Short, obra As String, requisicao As Integer) As UAUADODB.Recordset
        ' The whole query is a single String.Format result appended once, so the builder only
        ' carries that one string to ToString at the Return.
        Dim sql As StringBuilder = New StringBuilder()
        ' A new SqlClientEntity is made on each call and lives only for this call.
        Dim SqlClientEntity As SqlClientEntity = New SqlClientEntity()
        ' The construction name is placed inside quotes in the SQL text, so single quotes are
        ' doubled, e.g. A'1 becomes A''1. Nothing becomes an empty string, which matches no
        ' construction instead of failing.
        Dim obraSql As String = If(obra, String.Empty).Replace("'", "''")

        ' The six format arguments fill {0} to {5} in order, repeating the same three values for
        ' each branch. For example, company 1, construction A'1 and requisition 7 produce
        ' Empresa_temp = 1 AND Obra_temp = 'A''1' AND Num_ReqComp = 7 in the first WHERE, and the
        ' same values in the second. The INNER JOINs keep an item only if its code exists in
        ' InsumosGeral or Composicoes and its order, requisition, company and construction rows
        ' exist. The COALESCE text therefore replaces only a NULL description of a row that did
        ' match.
        Try

            ' Both SELECTs of the UNION ALL are matched by position, and the result takes its
            ' column names from the materials branch. Any column added or moved must change in
            ' both branches at the same place. The services branch aliases its columns to the
            ' _temp names and fills material-only fields with '' or 0 for that reason.
            sql.Append(String.Format("SELECT
	                            CasaDecQtde_Ped
                               ,CasaDecPreco_Ped
                               ,Quem_ped
                               ,DtPedido_ped
                               ,Obra_ped
                               ,ObsPedido_ped
                               ,Categ_ins
                               ,Cap_ins
                               ,Num_ReqComp
                               ,Estagio_ReqComp
                               ,NumAc_ReqComp
                               ,NumReqG_ReqComp
                               ,Origem_ReqComp 
                               ,Codigo_emp
                               ,Desc_emp
                               ,Descr_obr
                               ,Uf_obr
                               ,Descricao_Mar
                               ,Empresa_temp
                               ,Obra_temp
                               ,Insumo_temp
                               ,Categ_temp
                               ,Capins_temp
                               ,Qtde_temp
                               ,QtdeCot_temp
                               ,Estagio_temp
                               ,Confirmado_temp
                               ,QuemConf_temp
                               ,Preco_temp
                               ,DataConf_temp
                               ,OBS_temp
                               ,Data_temp
                               ,DtEntrega_temp
                               ,Unid_temp
                               ,NumPedido_temp
                               ,PrecoOrc_temp
                               ,QuemAlt_temp
                               ,ItemPed_Temp
                               ,DtEntregaOrig_temp
                               ,NumContServico_temp
                               ,UsrDel_temp
                               ,DataDel_temp
                               ,Excluido_temp
                               ,Marca_Temp
                               ,Especificacao_temp
                               ,PercExtrapolado_temp
                               ,ValorExtrapolado_temp
                               ,JustificativaExt_temp
                               ,CategMovFin_temp
                               ,Anexos_Temp
                               ,CONVERT(DATETIME, CONVERT(VARCHAR(10), DataAlt_temp, 103), 103) AS DataAlt
                               ,CONVERT(VARCHAR, DataAlt_temp, 108) AS HoraAlt
                               ,CONVERT(DATETIME, CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) AS DtPedido
                               ,CONVERT(VARCHAR, DtPedido_Ped, 108) AS HoraPedido
                               ,COALESCE(InsumosGeral.Descr_ins, 'Registro não encontrado') AS Descr_ins
                               ,ROUND((QtdeCot_temp * PrecoOrc_temp), 2) AS VlTotal
                               ,CASE
		                            WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL
		                            ELSE NumOC_ReqComp
	                            END AS NumOC_ReqComp
                               ,TipoFrete_temp
                               ,COALESCE(PrecoMin_CompTemp, 0) AS PrecoMin_CompTemp
                               ,COALESCE(PrecoMeta_CompTemp, 0) AS PrecoMeta_CompTemp
                               ,COALESCE(PrecoFat_CompTemp, 0) AS PrecoFat_CompTemp
                               ,COALESCE(PrecoMinGeral_CompTemp, 0) AS PrecoMinGeral_CompTemp
                               ,CASE WHEN CodFornMin_CompTemp IS NULL THEN '' ELSE CAST(CodFornMin_CompTemp AS VARCHAR) + ' - ' + FornMin.nome_pes END CodFornMin_CompTemp
                               ,CASE WHEN CodFornMeta_CompTemp IS NULL THEN '' ELSE CAST(CodFornMeta_CompTemp AS VARCHAR) + ' - ' + FornMeta.nome_pes END CodFornMeta_CompTemp
                               ,CASE WHEN CodFornFat_CompTemp IS NULL THEN '' ELSE CAST(CodFornFat_CompTemp AS VARCHAR) + ' - ' + FornFat.nome_pes END CodFornFat_CompTemp
                               ,CASE WHEN CodFornMinGeral_CompTemp IS NULL THEN '' ELSE cast(CodFornMinGeral_CompTemp AS VARCHAR) + ' - ' + FornMinGeral.nome_pes END CodFornMinGeral_CompTemp
                            FROM ItensCot_temp
                            INNER JOIN InsumosGeral AS InsumosGeral
	                            ON ItensCot_temp.Insumo_temp = InsumosGeral.Cod_ins
                            INNER JOIN Pedidos AS Pedidos
	                            ON ItensCot_temp.Empresa_temp = Pedidos.Empresa_ped
		                            AND ItensCot_temp.Obra_temp = Pedidos.Obra_ped
		                            AND ItensCot_temp.NumPedido_temp = Pedidos.Cod_ped
                            INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                            ON ItensCot_temp.Empresa_temp = RequisicaoCompra.Empresa_ReqComp
		                            AND ItensCot_temp.Obra_temp = RequisicaoCompra.Obra_ReqComp
		                            AND ItensCot_temp.NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
                            INNER JOIN Empresas AS Empresas
	                            ON ItensCot_temp.Empresa_temp = Empresas.Codigo_emp
                            INNER JOIN Obras AS Obras
	                            ON ItensCot_temp.Empresa_temp = Obras.Empresa_obr
		                            AND ItensCot_temp.Obra_temp = Obras.Cod_obr
                            LEFT JOIN MarcaInsumo AS MarcaInsumo
	                            ON ItensCot_temp.Marca_Temp = MarcaInsumo.Codigo_Mar
                            LEFT JOIN   ItensCotComparativos_temp  AS ItensCotComparativos_temp  ON  Empresa_temp = Empresa_CompTemp  
                            AND  Obra_temp = Obra_CompTemp  
                            AND  NumPedido_temp = NumPed_CompTemp  
                            AND  Insumo_temp = InsServ_CompTemp  
                            LEFT JOIN [Pessoas] AS FornMin ON FornMin.cod_pes = CodFornMin_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornMeta ON FornMeta.cod_pes = CodFornMeta_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornFat ON fornfat.cod_pes = CodFornFat_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornMinGeral ON FornMinGeral.cod_pes = CodFornMinGeral_CompTemp 
                            WHERE Empresa_temp = {0}
                            AND Obra_temp = '{1}'
                            AND Pedidos.Tipo_ped = 8
                            AND RequisicaoCompra.Num_ReqComp = {2}
                            UNION ALL
                            SELECT
	                            CasaDecQtde_Ped
                               ,CasaDecPreco_Ped
                               ,Quem_ped
                               ,DtPedido_ped
                               ,Obra_ped
                               ,ObsPedido_ped
                               ,Categ_comp AS Categ_ins
                               ,Cap_Comp AS Cap_ins
                               ,Num_ReqComp
                               ,Estagio_ReqComp
                               ,NumAc_ReqComp
                               ,NumReqG_ReqComp
                               ,Origem_ReqComp
                               ,Codigo_emp
                               ,Desc_emp
                               ,Descr_obr
                               ,Uf_obr
                               ,'' AS Descricao_Mar
                               ,Empresa_ServTemp AS Empresa_temp
                               ,Obra_ServTemp AS Obra_temp
                               ,Serv_ServTemp AS Insumo_temp
                               ,'' AS Categ_temp
                               ,Cap_ServTemp AS Capins_temp
                               ,Qtde_ServTemp AS Qtde_temp
                               ,QtdeCot_ServTemp AS QtdeCot_temp
                               ,Estagio_ServTemp AS Estagio_temp
                               ,Confirmado_ServTemp AS Confirmado_temp
                               ,QuemConf_ServTemp AS QuemConf_temp
                               ,PrecoOrc_ServTemp AS Preco_temp
                               ,DataConf_ServTemp AS DataConf_temp
                               ,Obs_ServTemp AS OBS_temp
                               ,Data_ServTemp AS Data_temp
                               ,DtInicio_ServTemp AS DtEntrega_temp
                               ,Unid_ServTemp AS Unid_temp
                               ,NumPedido_ServTemp AS NumPedido_temp
                               ,PrecoOrc_ServTemp AS PrecoOrc_temp
                               ,QuemAlt_ServTemp AS QuemAlt_temp
                               ,ItemPed_ServTemp AS ItemPed_Temp
                               ,DtInicioOrig_ServTemp AS DtEntregaOrig_temp
                               ,Contrato_ServTemp AS NumContServico_temp
                               ,UsrDel_Servtemp AS UsrDel_temp
                               ,DataDel_Servtemp AS DataDel_temp
                               ,Excluido_Servtemp AS Excluido_temp
                               ,'' Marca_Temp
                               ,Especificacao_ServTemp AS Especificacao_temp
                               ,0 PercExtrapolado_temp
                               ,0 ValorExtrapolado_temp
                               ,'' JustificativaExt_temp
                               ,CategMovFin_ServTemp AS CategMovFin_temp
                               ,Anexos_ServTemp AS Anexos_Temp
                               ,CONVERT(DATETIME, CONVERT(VARCHAR(10), DataAlt_ServTemp, 103), 103) AS DataAlt
                               ,CONVERT(VARCHAR, DataAlt_ServTemp, 108) AS HoraAlt
                               ,CONVERT(DATETIME, CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103), 103) AS DtPedido
                               ,CONVERT(VARCHAR, DtPedido_Ped, 108) AS HoraPedido
                               ,COALESCE(Composicoes.Descr_comp, 'Registro não encontrado') AS Descr_ins
                               ,ROUND((QtdeCot_ServTemp * PrecoOrc_ServTemp), 2) AS VlTotal
                               ,CASE
		                            WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL
		                            ELSE NumOC_ReqComp
	                            END AS NumOC_ReqComp
                               ,TipoFrete_ServTemp AS TipoFrete_temp
                               ,COALESCE(PrecoMin_CompTemp, 0) AS PrecoMin_CompTemp
                               ,COALESCE(PrecoMeta_CompTemp, 0) AS PrecoMeta_CompTemp
                               ,COALESCE(PrecoFat_CompTemp, 0) AS PrecoFat_CompTemp
                               ,COALESCE(PrecoMinGeral_CompTemp, 0) AS PrecoMinGeral_CompTemp
                               ,CASE WHEN CodFornMin_CompTemp IS NULL THEN '' ELSE CAST(CodFornMin_CompTemp AS VARCHAR) + ' - ' + FornMin.nome_pes END CodFornMin_CompTemp
                               ,CASE WHEN CodFornMeta_CompTemp IS NULL THEN '' ELSE CAST(CodFornMeta_CompTemp AS VARCHAR) + ' - ' + FornMeta.nome_pes END CodFornMeta_CompTemp
                               ,CASE WHEN CodFornFat_CompTemp IS NULL THEN '' ELSE CAST(CodFornFat_CompTemp AS VARCHAR) + ' - ' + FornFat.nome_pes END CodFornFat_CompTemp
                               ,CASE WHEN CodFornMinGeral_CompTemp IS NULL THEN '' ELSE cast(CodFornMinGeral_CompTemp AS VARCHAR) + ' - ' + FornMinGeral.nome_pes END CodFornMinGeral_CompTemp
                            FROM ItensCotServ_temp
                            INNER JOIN Composicoes
	                            ON ItensCotServ_temp.Serv_ServTemp = Composicoes.Cod_comp
                            INNER JOIN Pedidos AS Pedidos
	                            ON ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped
		                            AND ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped
		                            AND ItensCotServ_temp.NumPedido_ServTemp = Pedidos.Cod_ped
                            INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                            ON ItensCotServ_temp.Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
		                            AND ItensCotServ_temp.Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
		                            AND ItensCotServ_temp.NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
                            INNER JOIN Empresas AS Empresas
	                            ON ItensCotServ_temp.Empresa_ServTemp = Empresas.Codigo_emp
                            INNER JOIN Obras AS Obras
	                            ON ItensCotServ_temp.Empresa_ServTemp = Obras.Empresa_obr
		                            AND ItensCotServ_temp.Obra_ServTemp = Obras.Cod_obr
                            LEFT JOIN   ItensCotComparativos_temp  AS ItensCotComparativos_temp  ON  Empresa_servtemp = Empresa_CompTemp  
                            AND  Obra_servtemp = Obra_CompTemp  
                            AND  NumPedido_servtemp = NumPed_CompTemp  
                            AND  Serv_ServTemp = InsServ_CompTemp  
                            LEFT JOIN [Pessoas] AS FornMin ON FornMin.cod_pes = CodFornMin_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornMeta ON FornMeta.cod_pes = CodFornMeta_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornFat ON fornfat.cod_pes = CodFornFat_CompTemp                   
                            LEFT JOIN [Pessoas] AS FornMinGeral ON FornMinGeral.cod_pes = CodFornMinGeral_CompTemp 
                            WHERE Empresa_ServTemp = {3}
                            AND Obra_ServTemp = '{4}'
                            AND RequisicaoCompra.Num_ReqComp = {5}", empresa, obraSql, requisicao, empresa, obraSql, requisicao))

            ' Each item row can repeat once per matching row in ItensCotComparativos_temp. With no
            ' match, the LEFT JOIN gives 0 for the four prices and '' for the four supplier texts.
            ' A supplier with code 15 and name X reads 15 - X. DataAlt and DtPedido keep only the
            ' day through the style 103 round trip, while HoraAlt and HoraPedido hold hh:mi:ss
            ' from style 108. VlTotal is QtdeCot times PrecoOrc rounded to two places, e.g. 2.5 ×
            ' 4.333 = 10.8325 gives 10.83. A NumOC of 0 comes back as NULL. No ORDER BY is given,
            ' so row order is not fixed.
            Return SqlClientEntity.LoadSqlRecordset(sql.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace. The Catch blocks
            ' in this class add no handling beyond that.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the given info through a new RequisicaoCompra instance. No validation is done at this
    ''' level.
    ''' </summary>
    Public Sub AlterarRequisicaoCompra(Info As Talledex.UAU.Repositorio.RequisicaoCompraInfo)
        ' Whatever Alter throws reaches the caller unchanged.
        Try
            ' A fresh instance per call means nothing loaded or changed by an earlier call travels
            ' into this save.
            Dim instanceRequisicaoCompra As RequisicaoCompra = New RequisicaoCompra()
            ' Info is passed exactly as received, so any checks on its fields happen inside Alter
            ' or before this method is called.
            instanceRequisicaoCompra.Alter(Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key order is company, order number, construction, matching the call below. The parameter
    ''' order of this method differs from the other lookups, which take the construction before the
    ''' number.
    ''' </summary>
    Public Function ConsultarRequisicaoPorChave(empresa_ReqComp As Integer, numPed_ReqComp As Integer, obra_ReqComp As String) As Talledex.UAU.Repositorio.RequisicaoCompra
        Try
            ' A new repository object per call keeps earlier results out of this lookup.
            Dim Requisicao As New Talledex.UAU.Repositorio.RequisicaoCompra()
            ' The company arrives as Integer but the key column is Short. CShort throws
            ' OverflowException for values outside -32768..32767 instead of truncating.
            Requisicao.LoadByPrimaryKey(CShort(empresa_ReqComp), numPed_ReqComp, obra_ReqComp)
            ' The object is returned in whatever state LoadByPrimaryKey leaves it, so the caller
            ' checks for itself whether a row was found.
            Return Requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters by general requisition number, origin and stage together. The result may hold
    ''' several rows, or none. The construction name is escaped the same way as in the item list.
    ''' </summary>
    Public Function ConsultarRequisicaoGeralPorOrigemEEstagio(empresa As Short, obra As String, numReqGeral As Integer, origemReq As Byte, estagio As Byte) As Talledex.UAU.Repositorio.RequisicaoCompra
        ' The builder receives one formatted string and serves only to pass it to loadDefaultView.
        Dim sql As StringBuilder = New StringBuilder()
        ' The repository object is created before Try, and its rows come only from the SQL below.
        Dim Requisicao As New Talledex.UAU.Repositorio.RequisicaoCompra()
        Try
            ' Company, general number, origin and stage are numeric types, so Format writes them
            ' as plain digits without quotes, and only the construction needs quote doubling. For
            ' example, company 1, construction X, general number 40, origin 2 and stage 3 give
            ' Empresa_ReqComp = 1 AND Obra_ReqComp = 'X' AND NumReqG_ReqComp = 40 AND
            ' Origem_ReqComp = 2 AND Estagio_ReqComp = 3. Origin and stage are Byte, so they range
            ' from 0 to 255. SELECT * brings every column of the table for the repository to hold.
            sql.Append(String.Format(" SELECT * 
                            FROM RequisicaoCompra
                           WHERE Empresa_ReqComp = {0}
                             AND Obra_ReqComp = '{1}'
                             AND NumReqG_ReqComp = {2}
                             AND Origem_ReqComp = {3}
                             AND Estagio_ReqComp = {4}", empresa, If(obra, String.Empty).Replace("'", "''"), numReqGeral, origemReq, estagio))

            ' loadDefaultView runs the text as given, so all five conditions must already be
            ' written into it.
            Requisicao.loadDefaultView(sql.ToString())
            ' The same object carries every matching row, so the caller walks it rather than
            ' reading a single record.
            Return Requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The filter values are set through Where fields instead of being written into SQL text. Obra
    ''' is therefore passed without quote doubling, and the conditions are joined with AND.
    ''' </summary>
    Public Function ConsultarRequisicaoPorPedidoFrete(empresa As Integer, obra As String, pedidoFrete As Integer) As Talledex.UAU.Repositorio.RequisicaoCompra
        ' The three filter fields set below are the only conditions, so rows must match company,
        ' construction and freight order together.
        Try
            Dim Requisicao As New Talledex.UAU.Repositorio.RequisicaoCompra()
            ' The company is taken as Integer here and assigned as is, unlike the Short key used
            ' by ConsultarRequisicaoPorChave.
            Requisicao.Where.Empresa_ReqComp.Value = empresa
            Requisicao.Where.Obra_ReqComp.Value = obra
            ' A requisition matches only when its NumPedFrete_ReqComp equals the given freight
            ' order number exactly.
            Requisicao.Where.NumPedFrete_ReqComp.Value = pedidoFrete
            ' The "AND" argument joins the three Where fields, so leaving one unset would widen
            ' the result to the other two conditions.
            Requisicao.Query.Load("AND")
            ' Zero or several rows may be held, since nothing here limits the match to one
            ' requisition.
            Return Requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Loads the requisition by company, construction and requisition number. This differs from
    ''' ConsultarRequisicaoPorChave, whose key uses the order number NumPed_ReqComp.
    ''' </summary>
    Public Function ConsultarDadosRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer) As Talledex.UAU.Repositorio.RequisicaoCompra
        ' The variable is declared outside Try but is only assigned and returned inside it.
        Dim requisicao As Talledex.UAU.Repositorio.RequisicaoCompra
        Try
            requisicao = New Talledex.UAU.Repositorio.RequisicaoCompra()
            ' The company is Short here, so out-of-range values are stopped when the caller
            ' converts to Short, not inside this method.
            requisicao.Where.Empresa_ReqComp.Value = empresa
            requisicao.Where.Obra_ReqComp.Value = obra
            ' Num_ReqComp is the requisition number, the same column the item list filters on with
            ' Num_ReqComp = {2}.
            requisicao.Where.Num_ReqComp.Value = numeroRequisicao
            ' The three equality filters are joined with AND, so a row must match company,
            ' construction and requisition number together.
            requisicao.Query.Load("AND")
            ' The object is returned as loaded, holding the match if one exists.
            Return requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Finds the requisition linked to a purchase order through three AND-joined conditions.
    ''' Requisitions without an order store 0 in NumOC_ReqComp, so passing 0 here matches all of
    ''' them for that company and construction.
    ''' </summary>
    Public Function ConsultarRequisicaoPorOrdemCompra(empresa As Integer, ordemCompra As Integer, obra As String) As Talledex.UAU.Repositorio.RequisicaoCompra
        ' Declared outside Try and assigned inside it, so the caller gets it only on success.
        Dim requisicao As Talledex.UAU.Repositorio.RequisicaoCompra
        Try
            requisicao = New Talledex.UAU.Repositorio.RequisicaoCompra()
            ' The result expression limits the selected columns to those of RequisicaoCompra.
            requisicao.Query.AddResultExpression("RequisicaoCompra.* ")
            ' Each parameter gives the conjunction, column name, SQL type, the Igual operand
            ' (equality) and the value. The company goes as SmallInt even though it arrives as
            ' Integer.
            requisicao.Query.AddWhereParemeter(WhereParameter.Conj.And_, RequisicaoCompra.ColumnNames.Empresa_ReqComp, SqlDbType.SmallInt, Talledex.UAU.DAL.WhereParameter.Operand.Igual, empresa)
            ' The construction travels as a VarChar parameter value, not inside SQL text, so it is
            ' not quote-doubled here.
            requisicao.Query.AddWhereParemeter(WhereParameter.Conj.And_, RequisicaoCompra.ColumnNames.Obra_ReqComp, SqlDbType.VarChar, Talledex.UAU.DAL.WhereParameter.Operand.Igual, obra)
            ' Every requisition that stores this order number matches, not just the first one.
            requisicao.Query.AddWhereParemeter(WhereParameter.Conj.And_, RequisicaoCompra.ColumnNames.NumOC_ReqComp, SqlDbType.Int, Talledex.UAU.DAL.WhereParameter.Operand.Igual, ordemCompra)
            ' The "AND" argument joins the three parameters, so company, construction and order
            ' number must all match.
            requisicao.Query.Load("AND")

            ' Zero, one or several rows may be held, and the caller checks which.
            Return requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the specification of each purchase order item. The item code is looked up among both
    ''' the materials and the services of the requisition linked to the order. A code present in
    ''' both lists returns one row per match.
    ''' </summary>
    Public Function ConsultarEspecificacaoRequisicaoPorOrdemCompra(empresa As Integer, ordemCompra As Integer, obra As String) As Talledex.UAU.Repositorio.ItensCot_temp
        ' An ItensCot_temp object is used only as a holder for the three selected columns:
        ' specification, item code and item number.
        Dim requisicao As Talledex.UAU.Repositorio.ItensCot_temp
        Try
            ' A new holder per call keeps rows from earlier queries out of this result.
            requisicao = New Talledex.UAU.Repositorio.ItensCot_temp()

            ' Especificacao_temp and Estagio_temp in the outer WHERE are the columns of the CROSS
            ' APPLY alias Itens, named by its first SELECT. The filter therefore applies to both
            ' material and service items. Only items at stage 5 with a non-null specification are
            ' returned.
            Dim sqlOrdemCompra As String = String.Format(" SELECT Especificacao_temp
                           ,CodInsumo_Ioc
                           ,Item_Ioc
                       FROM ItensOrdemCompra
                 INNER JOIN RequisicaoCompra
                         ON RequisicaoCompra.Empresa_ReqComp = ItensOrdemCompra.Empresa_Ioc
		                AND RequisicaoCompra.Obra_ReqComp = ItensOrdemCompra.Obra_Ioc
		                AND RequisicaoCompra.NumOC_ReqComp = ItensOrdemCompra.NumeroOC_Ioc
                        CROSS APPLY(SELECT Especificacao_temp, Estagio_temp
                                      FROM ItensCot_Temp
                                     WHERE ItensCot_temp.Empresa_temp = RequisicaoCompra.Empresa_ReqComp
		                               AND ItensCot_temp.Obra_temp = RequisicaoCompra.Obra_ReqComp
		                               AND ItensCot_temp.NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
		                               AND Insumo_temp = ItensOrdemCompra.CodInsumo_Ioc
		                        UNION ALL
		                            SELECT Especificacao_ServTemp, Estagio_ServTemp
		                              FROM ItensCotServ_temp
		                             WHERE ItensCotServ_temp.Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
		                               AND ItensCotServ_temp.Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
		                               AND ItensCotServ_temp.NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
		                               AND ItensCotServ_temp.Serv_ServTemp = ItensOrdemCompra.CodInsumo_Ioc) AS Itens
                        WHERE Especificacao_temp IS NOT NULL
                          AND Estagio_temp = 5
                          AND Empresa_Ioc = {0}
                          AND Obra_Ioc = '{1}'
                          AND NumeroOC_Ioc = {2}", empresa, If(obra, String.Empty).Replace("'", "''"), ordemCompra)
            ' loadDefaultView runs the finished text, so the company, construction and order
            ' filters must already be in it.
            requisicao.loadDefaultView(sqlOrdemCompra)

            ' The holder may carry several rows for one order item, as described in the summary,
            ' or none when nothing passes the stage and specification filters.
            Return requisicao
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
