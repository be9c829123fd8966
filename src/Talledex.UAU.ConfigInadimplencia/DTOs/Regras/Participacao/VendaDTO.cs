/*
 * Identifies a sale by company, obra and sale number, and carries its contract, seller, client,
 * date and status byte. The eight-argument constructor maps venda to Num_Ven and dataVenda to
 * Data_Ven; the empty constructor leaves Data_Ven at DateTime.MinValue and Status_Ven at 0.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;
using System;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class VendaDTO : IVendaDTO
    {
        public int Empresa_ven { get; set; }
        public string Obra_Ven { get; set; }
        public int Num_Ven { get; set; }
        public int Contrato_Ven { get; set; }
        public int Vendedor_Ven { get; set; }
        public int Cliente_Ven { get; set; }
        public DateTime Data_Ven { get; set; }
        public byte Status_Ven { get; set; }

        public VendaDTO(){ }

        public VendaDTO(int empresa, string obra, int venda, int contrato, int vendedor, int cliente, DateTime dataVenda, byte statusVenda)
        {
            Empresa_ven = empresa;
            Obra_Ven = obra;
            Num_Ven = venda;
            Contrato_Ven = contrato;
            Vendedor_Ven = vendedor;
            Cliente_Ven = cliente;
            Data_Ven = dataVenda;
            Status_Ven = statusVenda;
        }
    }
}
