/*
 * Row shape for a charging pattern tied to an installment type, company and work. It carries the
 * bank, agency, account, charging type and wallet, plus the registering user and date.
 * IParcelasService insert and update take collections of this shape.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IPadraoCobranca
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
        string DescricaoEmpresa { get; set; }
        int Empresa_pot { get; set; }
        string UsrCad_pot { get; set; }
        DateTime DataCad_pot { get; set; }
    }
}
