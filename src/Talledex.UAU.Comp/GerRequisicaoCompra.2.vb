' Reads orders together with their purchase requisitions and the summed value of their quotation
' items, limited to the company, work and order triples passed in as one comma-separated string. A
' single SQL statement is built in a StringBuilder, with the caller's list embedded as a string
' literal, and is run through loadDefaultView on a new Pedidos object, which is then returned.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Cobranca.Services
Imports System.Text
Imports Talledex.UAU.Pessoas.Services
Imports System.ServiceModel
Imports Talledex.UAU.EmprestimoFolha
Imports Talledex.UAU.Pagamentos

Imports Talledex.UAU.ContratosVendas
Imports Talledex.UAU.Helpers.Email
Imports Talledex.UAU.Dal.Contracts
Partial Public Class GerRequisicaoCompra
    ''' <summary>
    ''' Consulta as requisições que podem ser assumidas para apagar
    ''' </summary>
    Public Function ConsultarRequisicaoApagar(empresaObraPedido As String) As Pedidos

        ' Pedidos object that receives the query result and is returned to the caller.
        Dim pedido As New Pedidos
        Dim sql As New StringBuilder

        Try
            ' The input has trailing commas trimmed and single quotes doubled so it stays inside
            ' the SQL literal handed to fn_ListEmpObrNum. The CROSS APPLY with UNION ALL merges
            ' goods items and service items per order, so orders with no items return no row.
            ' Service contract numbers share the NumContServico_temp column, and because that
            ' column is grouped, one order can give several rows. Each item's Total is its
            ' quantity rounded to CasaDecQtde_Ped decimals times its price rounded to
            ' CasaDecPreco_Ped decimals. For example, 2.456 and 10.005 at two decimals give 2.46 ×
            ' 10.01 = 24.6246, stored as 24.62. ObsPedido_ped is cast and wrapped in MAX so it can
            ' be selected without being grouped, which cuts text past 8000 characters. Styles 103
            ' and 108 split the order date into dd/mm/yyyy and hh:mi:ss strings.
            sql.Append($" SELECT Anexos_ped
                                ,CasaDecPreco_Ped
                                ,CasaDecQtde_Ped
                                ,Cod_ped
                                ,DtPedido_ped
                                ,Empresa_ped
                                ,Obra_ped
                                ,CONVERT(VARCHAR, DtPedido_Ped, 103) AS DtPedido
                                ,CONVERT(VARCHAR, DtPedido_Ped, 108) AS HoraPedido
                                ,MAX(CAST(ObsPedido_ped AS VARCHAR(8000))) AS ObsPedido_ped
                                ,Num_ReqComp
                                ,NumAc_ReqComp
                                ,CodForn_ReqComp
                                ,NumContServico_temp
                                ,SUM(CAST((ROUND(QtdeCot_temp, CasaDecQtde_Ped) * ROUND(PrecoOrc_temp, CasaDecPreco_Ped)) AS NUMERIC(18, 2))) AS Total
                                ,Estagio_ReqComp AS Selecionar
                                ,Tipo_ReqComp
                                ,NumReqG_ReqComp
                                ,Origem_ReqComp
                                ,DtPrevisaoEnt_ReqComp
                                ,ControlaEst_ReqComp
                                ,AcompEnt_ReqComp
                                ,DtVencimento_ReqComp
                                ,DiasPgtoAposEmissaoNF_ReqComp
                            FROM Pedidos
                            INNER JOIN RequisicaoCompra AS RequisicaoCompra
	                            ON Pedidos.Empresa_ped = RequisicaoCompra.Empresa_ReqComp
		                            AND Pedidos.Obra_ped = RequisicaoCompra.Obra_ReqComp
		                            AND Pedidos.Cod_ped = RequisicaoCompra.NumPed_ReqComp
                            CROSS APPLY (SELECT
		                            QtdeCot_temp
	                                ,PrecoOrc_temp
	                                ,NumContServico_temp
	                            FROM ItensCot_temp
	                            WHERE Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp
	                            AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp
	                            AND Pedidos.Cod_ped = ItensCot_temp.NumPedido_temp
	                            UNION ALL
	                            SELECT
		                            QtdeCot_ServTemp
	                                ,PrecoOrc_ServTemp
	                                ,Contrato_ServTemp
	                            FROM ItensCotServ_temp
	                            WHERE Empresa_ServTemp = Empresa_ped
	                            AND Obra_ServTemp = Obra_ped
	                            AND NumPedido_ServTemp = cod_ped) AS TabItens
                            INNER JOIN (SELECT
		                            *
	                            FROM fn_ListEmpObrNum('{empresaObraPedido.TrimEnd(","c).Replace("'", "''")}', ',')) AS EmpObrasPedidos
	                            ON Pedidos.Empresa_ped = EmpObrasPedidos.Empresa
		                            AND Pedidos.Obra_ped = EmpObrasPedidos.Obra
		                            AND Pedidos.Cod_ped = EmpObrasPedidos.Numero
                            GROUP BY Anexos_ped
		                            ,CasaDecPreco_Ped
		                            ,CasaDecQtde_Ped
		                            ,Cod_ped
		                            ,DtPedido_ped
		                            ,Empresa_ped
		                            ,Obra_ped
		                            ,CodForn_ReqComp
		                            ,Num_ReqComp
		                            ,NumAc_ReqComp
		                            ,Estagio_ReqComp
		                            ,NumContServico_temp
                                    ,Tipo_ReqComp
                                    ,NumReqG_ReqComp
                                    ,Origem_ReqComp
                                    ,DtPrevisaoEnt_ReqComp
                                    ,ControlaEst_ReqComp
                                    ,AcompEnt_ReqComp
                                    ,DtVencimento_ReqComp
                                    ,DiasPgtoAposEmissaoNF_ReqComp")

            ' The finished SQL text is loaded into pedido here.
            pedido.loadDefaultView(sql.ToString)

            Return pedido
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so callers see the database error unchanged.
            Throw
        End Try

    End Function

End Class
