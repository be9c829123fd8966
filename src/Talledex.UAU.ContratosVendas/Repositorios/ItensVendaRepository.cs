/*
 * Lists the items of one sale and fills a caller-supplied DTO per row. Each DTO carries product
 * description, unit price, quantity, sale date and total, client name and unit identifier. The SQL
 * combines open and received data, using UNION over ItensVenda/ItensRecebidas and over
 * Vendas/VendasRecebidas. It then attaches the product, client and optional unit details. Rows are
 * read by walking the DefaultView cursor until EOF, parsing several columns from their text form.
 */
using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Collections.Specialized;
using System.Data.SqlClient;
using System.Linq;
using Talledex.UAU.DAL;
using UAUADODB;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
  internal class ItensVendaRepository
  {
    public T[] Consultar<T>(int empresa, string obra, int venda) where T : class, IDtoItensVenda
    {
      // Single quotes in obra are doubled so the value stays inside the quoted IN ('...') literal;
      // a null obra formats as an empty string, giving IN ('').
      string obraSql = obra?.Replace("'", "''");

      var itensPedidoVenda = new ItensVenda();
      string strSql = string.Empty;
      // UNION removes rows that are identical in both tables, so an item present in ItensVenda and
      // ItensRecebidas with the same values is returned once. Unit, unit-detail and
      // status-category tables are LEFT JOINed, so items with no matching unit still appear with
      // null unit columns. Descr_status maps Vendido_unid 0–10 to text. Value 1 splits on
      // TipoContrato_udt, where 1, 2 or 5 becomes 'Locada' and anything else becomes 'Vendida'.
      // Any other value, or no unit at all, yields NULL. Placeholders {3} and {4} sit inside a SQL
      // comment, so only {0}–{2} affect the filter.
      strSql = string.Format(@" 
					SELECT ItensVenda.*, Vendas.Data_Ven, Vendas.ValorTot_Ven, Vendas.Cliente_Ven
                  , Pessoas.Nome_pes , PrdSrv.Descricao_psc, UnidadePer.Anexos_unid
                  , UnidadePer.Vendido_unid, Contrato_Itv, DataEntregaChaves_unid, cod_pes, Identificador_unid, CodTipProd_unid
				  , CASE       
				   		WHEN UnidadePer.Vendido_unid = 0 THEN 'Disponível'       
				   		WHEN UnidadePer.Vendido_unid = 1 THEN 
				   		    CASE 
				   			   WHEN UnidadeDetalhe.TipoContrato_udt IN(1, 2, 5)                                                      
				   			   THEN 'Locada'                                                      
				   			   ELSE 'Vendida'                                             
				   			END       
				   		WHEN UnidadePer.Vendido_unid = 2  THEN 'Reservado'       
				   		WHEN UnidadePer.Vendido_unid = 3  THEN 'Proposta'       
				   		WHEN UnidadePer.Vendido_unid = 4  THEN 'Quitado'       
				   		WHEN UnidadePer.Vendido_unid = 5  THEN 'Escriturado'       
				   		WHEN UnidadePer.Vendido_unid = 6  THEN 'Em venda'       
				   		WHEN UnidadePer.Vendido_unid = 7  THEN 'Suspenso'       
				   		WHEN UnidadePer.Vendido_unid = 8  THEN 'Fora de venda'       
				   		WHEN UnidadePer.Vendido_unid = 9  THEN 'Em acerto'       
				   		WHEN UnidadePer.Vendido_unid = 10 THEN 'Dação'   
				   		END AS Descr_status 
				     ,  CASE       
				   		WHEN UnidadePer.UnidadeVendidaDacao_unid = 1 
				   		   THEN 1 
				   		   ELSE 0 
				   	 END AS UnidadeVendidaDacao_unid 

                  , UnidadePer.NumCategStatus_unid,  CategoriaStatusUnidadePer.Num_csup, CategoriaStatusUnidadePer.Desc_csup 
                  FROM (
					SELECT * FROM ItensVenda WITH(NOLOCK) 
					UNION
					SELECT * FROM ItensRecebidas WITH(NOLOCK) 

					) AS ItensVenda 
					INNER JOIN PrdSrv WITH(NOLOCK) 
					   ON ItensVenda.Produto_Itv = PrdSrv.NumProd_psc 
					INNER JOIN (
					   SELECT Empresa_ven, Obra_ven, Num_ven, Data_Ven, ValorTot_ven, Cliente_ven, TipoVenda_Ven, Status_Ven, DataCancel_Ven
					   FROM Vendas WITH(NOLOCK) 
					   UNION
					   SELECT Empresa_vrec, Obra_vrec, Num_vrec, Data_vrec, ValorTot_vrec, Cliente_vrec, TipoVenda_vrec, Status_VRec, DataCancel_Vrec
					   FROM VendasRecebidas WITH(NOLOCK) 
					) AS Vendas
					   ON ItensVenda.Empresa_itv = Vendas.Empresa_ven
					   AND ItensVenda.Obra_Itv = Vendas.Obra_Ven
					   AND ItensVenda.NumVend_Itv = Vendas.Num_Ven

					INNER JOIN Pessoas WITH(NOLOCK) 
										  ON Vendas.Cliente_Ven = Pessoas.cod_pes
				
										LEFT JOIN UnidadePer WITH(NOLOCK)      
											ON  ItensVenda.Empresa_itv   = UnidadePer.Empresa_unid     
											AND ItensVenda.Produto_Itv   = UnidadePer.Prod_unid     
											AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid 
				   
									   LEFT JOIN UnidadeDetalhe WITH(NOLOCK)     
										ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt     
										AND UnidadePer.Prod_unid    = UnidadeDetalhe.Prod_udt        
										AND UnidadePer.NumPer_unid  = UnidadeDetalhe.NumPer_udt  

				   
									  LEFT JOIN CategoriaStatusUnidadePer WITH(NOLOCK)     
										ON UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup 


					/* Empresas ativas */
					WHERE ItensVenda.Empresa_itv = {0}
					    AND ItensVenda.Obra_Itv IN ('{1}')
						AND ItensVenda.NumVend_Itv = {2}
				
					/* Multi empresas */

					/** MontaWhere separa '0', ItensVenda.Empresa_itv, ItensVenda.Obra_Itv*/

					/* WHERE UAUGeral.MontaWhereMultEmpresa('0', ItensVenda.Empresa_itv, ItensVenda.Obra_Itv) */

								/* Todos os itens de uma determinada venda */
/*
								WHERE Vendas.Empresa_ven = {3}

								   AND Vendas.Obra_Ven = {4}*/
					   ",empresa, obraSql, venda, empresa, obraSql);

      ListDictionary lstParam = null;
      itensPedidoVenda.LoadFromSqlRepository(strSql, ref lstParam);

      var itemList = new List<T>();
      // Each pass reads the current row, adds one item and moves the cursor; an empty result skips
      // the loop and returns an empty array.
      while (!itensPedidoVenda.DefaultView.EOF)
      {
        var item = Activator.CreateInstance<T>();
        item.Empresa = itensPedidoVenda.Empresa_itv;
        item.Venda = itensPedidoVenda.NumVend_Itv;
        item.Obra = itensPedidoVenda.Obra_Itv;
        // Columns that come from joined tables are read by name from DefaultView.Fields, not
        // through typed ItensVenda properties.
        item.Produto = itensPedidoVenda.DefaultView.Fields["Descricao_psc"].Value.ToString();
        item.CodProd = itensPedidoVenda.Produto_Itv;
        item.Person = itensPedidoVenda.CodPerson_Itv;
        // PrecoProc_Itv is parsed from its text with the current culture and rounded to 2 places;
        // for example, 99.999 becomes 100.00.
        item.PrecoUnit = decimal.Round(decimal.Parse(itensPedidoVenda.DefaultView.Fields["PrecoProc_Itv"].Value.ToString()),2);
        item.Qtde = itensPedidoVenda.Qtde_Itv;
        item.Contrato = itensPedidoVenda.Contrato_Itv;
        item.PorcComissao = itensPedidoVenda.PorcentComissao_itv;
        // The sale date is parsed from the field's text form with the current culture's date
        // format.
        item.DtVenda = DateTime.Parse(itensPedidoVenda.DefaultView.Fields["Data_ven"].Value.ToString());
        // The key-delivery date is kept as text, not parsed, so whatever string the field value
        // produces is passed through.
        item.DtEntregaChaves = itensPedidoVenda.DefaultView.Fields["DataEntregaChaves_unid"].Value.ToString();
        item.VlrVenda = decimal.Round(decimal.Parse(itensPedidoVenda.DefaultView.Fields["ValorTot_Ven"].Value.ToString()), 2);
        // int.Parse throws if Cliente_Ven's text is not an integer.
        item.CodCli = int.Parse(itensPedidoVenda.DefaultView.Fields["Cliente_Ven"].Value.ToString());
        item.Nome = itensPedidoVenda.DefaultView.Fields["Nome_pes"].Value.ToString();
        item.Identificador = itensPedidoVenda.DefaultView.Fields["Identificador_unid"].Value.ToString();

        itemList.Add(item);

        itensPedidoVenda.MoveNext();
      }

      return itemList.ToArray();
    }
  }
}
