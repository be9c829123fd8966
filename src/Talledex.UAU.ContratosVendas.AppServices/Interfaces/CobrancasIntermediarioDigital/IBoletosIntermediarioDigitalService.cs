/*
 * Contracts for intermediary-boleto queries. IBoletosIntermediarioDigital here is a three-property
 * filter model. It is not the service interface that BoletosIntermediarioDigitalService aliases
 * under the same name from another namespace. The service contract exposes the boleto query and
 * the collection-parameter query, and two models describe their result rows.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.CobrancasIntermediarioDigital
{
    public interface IBoletosIntermediarioDigital
    {
        int PadraoCobranca { get; set; }
        DateTime Data { get; set; }
        bool FiltrarBoletosInconsistentes { get; set; }
    }

    public interface IBoletosIntermediarioDigitalService
    {
        List<T> ConsultarBoletosIntermediarioDigital<T>(int empresa, int padraoCob, DateTime data, bool filtrarInconsistencias) where T : class, IGridBoletosIntermediarioDigital;
        List<T> ConsultarParametroCobrancaIntermediarioDigital<T>() where T: class, IParametroCobrancaBoletosIntermediarioDigital;
    }
    
    /// <summary>
    /// Grid row filled by the boleto query. Amounts are doubles already parsed, and dates are
    /// preformatted strings. Company, bank and seuNumero come from the matched local record.
    /// </summary>
    public interface IGridBoletosIntermediarioDigital
    {
        string empresa { get; set; }
        string banco { get; set; }
        string seuNumero { get; set; }
        double valor { get; set; }
        string nossoNumero { get; set; }
        string nossoNumeroOriginal { get; set; }
        string idUnico { get; set; }
        string idUnicoOriginal { get; set; }
        string pedidoNumero { get; set; }
        string tokenFacilitador { get; set; }
        double valorLiquido { get; set; }
        string banco_numero { get; set; }
        string data_vencimento { get; set; }
        string data_pagamento { get; set; }
        string data_credito { get; set; }
        string pagador { get; set; }
        string registro_sistema_bancario { get; set; }
        double valor_pago { get; set; }
        double valor_tarifa { get; set; }
        string origem { get; set; }
    }

    /// <summary>
    /// Collection parameter row; its fields mirror DtoParametroCobrancaIntermediarioDigital one to
    /// one.
    /// </summary>
    public interface IParametroCobrancaBoletosIntermediarioDigital
    {
        int Empresa_pcb { get; set; }
        int Num_pcb { get; set; }
        string Descr_pcb { get; set; }
        int NumeroBanco_pcb { get; set; }
        string ContaBanco_pcb { get; set; }
        int BancoCbc_pcb { get; set; }
        int TipoCobrancaCbc_pcb { get; set; }
        string CarteiraCbc_pcb { get; set; }
        string UsrCad_pcb { get; set; }
        System.DateTime DataCad_pcb { get; set; }
}

}
