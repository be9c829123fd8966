/*
 * Defines a property-only interface extending IDataBase that pairs company and work codes with
 * their description strings, adds bank number, agency, account, TipoCobrancaCbc and CarteiraCbc,
 * and records the registering user and date.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPadraoCobrancaEmpresaObraCCorrenteDto : IDataBase
    {
        int NumPcb_pot { get; set; }
        string Obra_pot { get; set; }
        string DescricaoObra { get; set; }
        string TipoParc_pot { get; set; }
        string DescricaoPadraoCobranca { get; set; }
        int Numero_banco { get; set; }
        string Agencia_banco { get; set; }
        string Conta_banco { get; set; }
        int? TipoCobrancaCbc { get; set; }
        string CarteiraCbc { get; set; }
        int Empresa_pot { get; set; }
        string DescricaoEmpresa { get; set; }
        string UsrCad_pot { get; set; }
        DateTime DataCad_pot { get; set; }
    }
}
