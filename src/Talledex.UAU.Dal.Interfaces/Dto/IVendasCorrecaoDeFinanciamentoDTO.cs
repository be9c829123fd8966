/*
 * Declares a row with lower-case member names that pairs each code (empresa, obra, cliente) with
 * its description text. dataAssinatura is the only nullable member, atualizado is text, and the
 * two financed amounts are decimal rather than double.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendasCorrecaoDeFinanciamentoDTO : IDataBase
    {
        short empresa { get; set; }
        string descEmpresa { get; set; }
        string obra { get; set; }
        string descObra { get; set; }
        int numvenda { get; set; }
        int cliente { get; set; }
        string descCliente { get; set; }
        DateTime dataVenda { get; set; }
        string atualizado { get; set; }
        DateTime? dataAssinatura { get; set; }
        decimal valorFinanciado { get; set; }
        decimal valorPreFinanciado { get; set; }
    }
}
