/*
 * Titular and sale keys for a unit, with a calculation date and an e-mail. A differently shaped
 * interface with the same name lives in the ContasReceber.Interfaces namespace.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.ContasReceber.CobrancaProposta.Interfaces
{
    public interface IUnidadeTitularModel
    {
        int Cliente_CVen { get; set; }
        string nome_pes { get; set; }
        string Identificador { get; set; }
        short Empresa_ven { get; set; }
        string obra_ven { get; set; }
        int Num_Ven { get; set; }
        DateTime DataCalculo { get; set; }
        bool ExcluirBoletoAoGerarNovoBoleto { get; set; }
        string Email_pes { get; set; }
    }
}
