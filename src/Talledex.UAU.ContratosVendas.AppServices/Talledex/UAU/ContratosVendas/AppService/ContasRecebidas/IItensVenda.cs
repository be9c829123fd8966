/*
 * Sold item row with product, person, unit price, quantity and commission, and sale keys. Quantity
 * and commission are double while price and sale value are decimal.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppService.ContasRecebidas

{
    public interface IItensVenda
    {
        int CodProd { get; set; }
        string Produto { get; set; }
        int Person { get; set; }
        string Identificador { get; set; }
        decimal PrecoUnit { get; set; }
        double Qtde { get; set; }
        double PorcComissao { get; set; }
        string DtEntregaChaves { get; set; }
        int Contrato { get; set; }
        int CodCli { get; set; }
        string Nome { get; set; }
        decimal VlrVenda { get; set; }
        DateTime DtVenda { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        int Empresa { get; set; }
    }
}
