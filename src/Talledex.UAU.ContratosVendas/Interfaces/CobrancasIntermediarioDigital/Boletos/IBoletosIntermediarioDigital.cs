/*
 * Defines the contract for fetching intermediary-reported boletos, the system's own boletos and
 * the intermediary billing parameters, each returned as an array of a DTO type the caller
 * supplies, together with the three DTO shapes that constrain those types.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.ContratosVendas.Interfaces.CobrancasIntermediarioDigital.Boletos
{
    public interface IBoletosIntermediarioDigital
    {
        /// <summary>
        /// BoletosIntermediarioDigital widens data to its whole calendar month, so any day of the
        /// same month gives the same result.
        /// </summary>
        T[] ConsultarBoletosIntermediarioDigital<T>(int empresa, int padraoCob, DateTime data, bool buscarPago) where T : class, IDtoBoletoPJBank;

        T[] ConsultarBoletosUAU<T>() where T : class, IDtoBoletoUAU;

        T[] ConsultarParametroCobrancaIntermediarioDigital<T>() where T : class, IDtoParametroCobrancaIntermediarioDigital;
    }

    /// <summary>
    /// Every member is a string, amounts and dates included, so parsing is left to whoever reads
    /// the DTO.
    /// </summary>
    public interface IDtoBoletoPJBank
    {
        string valor { get; set; }
        string nosso_numero { get; set; }
        string nosso_numero_original { get; set; }
        string id_unico { get; set; }
        string id_unico_original { get; set; }
        string pedido_numero { get; set; }
        string banco_numero { get; set; }
        string token_facilitador { get; set; }
        string valor_liquido { get; set; }
        string data_vencimento { get; set; }
        string data_pagamento { get; set; }
        string data_credito { get; set; }
        string pagador { get; set; }
        string registro_sistema_bancario { get; set; }
        string valor_pago { get; set; }
        string valor_tarifa { get; set; }
    }

    public interface IDtoBoletoUAU
    {
        String Empresa_Bol { get; set; }
        String SeuNum_Bol { get; set; }
        String Banco_Bol { get; set; }
        String IdUnicoIntermediario_Bol { get; set; }
    }

    /// <summary>
    /// Unlike the two boleto DTOs, the numbers and the date here are typed.
    /// </summary>
    public interface IDtoParametroCobrancaIntermediarioDigital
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
        DateTime DataCad_pcb { get; set; }
    }
}
