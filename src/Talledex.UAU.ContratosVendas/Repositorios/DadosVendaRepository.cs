/*
 * Fetches one received sale, identified by company, sale number and obra. It joins the client and
 * seller names and copies each row field by field into caller-created DTOs. The rows are read by
 * walking the entity's DefaultView cursor until EOF, and MoveNext is called for each row.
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
  internal class DadosVendaRepository
  {
    /// <summary>
    /// T needs a public parameterless constructor because Activator.CreateInstance&lt;T&gt; builds
    /// each item.
    /// </summary>
    public T[] Consultar<T>(int empresa, int numVenda, string obra) where T : class, IDtoDadosVenda
    {
      var vendasRecebidas = new VendasRecebidas();
      string strSql = string.Empty;
      // Pessoas is joined twice. The alias Pessoas1 resolves the seller and the plain Pessoas
      // resolves the client. Because both joins are INNER, a sale whose seller or client code has
      // no Pessoas row is not returned.
      strSql = string.Format(@" 
                      SELECT VendasRecebidas.*, Pessoas.nome_pes AS [NomeCliente] , Pessoas1.nome_pes AS [NomeVendedor]
                          FROM Pessoas Pessoas1 INNER JOIN VendasRecebidas
                          ON Pessoas1.cod_pes = VendasRecebidas.Vendedor_VRec
                          INNER Join Pessoas ON VendasRecebidas.Cliente_VRec = Pessoas.cod_pes
                          WHERE VendasRecebidas.Empresa_vrec = {0}
                          AND VendasRecebidas.Num_VRec = {1}
                          AND VendasRecebidas.Obra_VRec = '{2}'", empresa, numVenda, obra?.Replace("'", "''"));

      ListDictionary lstParam = null;
      vendasRecebidas.LoadFromSqlRepository(strSql, ref lstParam);

      var itemList = new List<T>();
      while (!vendasRecebidas.DefaultView.EOF)
      {
        var item                   = Activator.CreateInstance<T>();
        item.AniversarioContr_Vrec = vendasRecebidas.AniversarioContr_Vrec;
        item.Cliente_VRec          = vendasRecebidas.Cliente_VRec;
        item.Contrato_VRec         = vendasRecebidas.Contrato_VRec;
        item.CorrecaoAtr_VRec      = vendasRecebidas.CorrecaoAtr_VRec;
        item.Data_VRec             = vendasRecebidas.Data_VRec;
        // The cancel and assignment dates are copied only when the column is not null, so
        // otherwise the item keeps whatever its constructor set.
        if (!vendasRecebidas.IsColumnNull(vendasRecebidas.ColumnNamesCOM().DataCancel_Vrec))
          item.DataCancel_Vrec = vendasRecebidas.DataCancel_Vrec;

        if (!vendasRecebidas.IsColumnNull(vendasRecebidas.ColumnNamesCOM().DataCessao_Vrec))
          item.DataCessao_Vrec = vendasRecebidas.DataCessao_Vrec;

        // The names come from the aliased columns NomeCliente and NomeVendedor rather than from
        // typed entity properties.
        item.nome_pes              = vendasRecebidas.DefaultView.Fields["NomeCliente"].Value.ToString();
        item.nome_pes1             = vendasRecebidas.DefaultView.Fields["NomeVendedor"].Value.ToString();
        item.Juros_VRec            = vendasRecebidas.Juros_VRec;
        item.Obra_VRec             = vendasRecebidas.Obra_VRec;
        item.CobrarTaxaBol_Vrec    = vendasRecebidas.CobrarTaxaBol_Vrec;
        item.Multa_VRec            = vendasRecebidas.Multa_VRec;
        // The total is read as text, parsed with the current culture and rounded to 2 places using
        // decimal.Round's default to-even rule; for example, 10.125 becomes 10.12.
        item.ValorTot_VRec         = decimal.Round(decimal.Parse(vendasRecebidas.DefaultView.Fields["ValorTot_VRec"].Value.ToString()),2);
        
        item.Num_Vrec      = vendasRecebidas.Num_VRec;
        item.Vendedor_VRec = vendasRecebidas.Vendedor_VRec;

        itemList.Add(item);

        // Advancing the cursor is required, otherwise EOF never becomes true and the loop does not
        // end.
        vendasRecebidas.MoveNext();
      }

      return itemList.ToArray();

    }
  }
}
