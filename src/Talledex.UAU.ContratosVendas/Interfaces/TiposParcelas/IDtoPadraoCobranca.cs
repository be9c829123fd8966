/*
 * Contract for one row tying a company, an Obra_pot and a TipoParc_pot to the NumPcb_pot pattern
 * number and to a bank account (number, agency, account, collection type, Carteira), with
 * descriptions and the registering user and DateTime; IPadraoCobranca.ConsultarPadraoCobranca
 * returns arrays of its implementations.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoPadraoCobranca
    {
        int NumPcb_pot { get; set; }
        string Obra_pot { get; set; }
        string DescricaoObra { get; set; }
        string TipoParc_pot { get; set; }
        string DescricaoPadraoCobranca { get; set; }
        int Numero_banco { get; set; }
        string Agencia_banco { get; set; }
        string Conta_banco { get; set; }
        int TipoCobrancaCbc { get; set; }
        string CarteiraCbc { get; set; }
        int Empresa_pot { get; set; }
        string DescricaoEmpresa { get; set; }
        string UsrCad_pot { get; set; }
        DateTime DataCad_pot { get; set; }
    }
}
