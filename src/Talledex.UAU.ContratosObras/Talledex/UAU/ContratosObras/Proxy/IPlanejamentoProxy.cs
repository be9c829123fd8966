/*
 * Declares planning operations; the defaults of the optional parameters are compiled into each
 * call site that omits them.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.ContratosObras.Proxy
{
    public interface IPlanejamentoProxy
    {
        /// <summary>
        /// empresa is an int here, while GerarSolicitacaoAprovacao takes a short.
        /// </summary>
        void AdicionarSIGerar(int empresa, string obra, string item, int contrato, int produto, string servico, string insumo, DateTime mes, double valor, byte G1G2, double precomaoobra = 0, string insumoProc = "");
        string ValidarSI(bool validarVerbaEmContrato = true, bool considerarComprometidoPedidos = false, bool porDataPagamento = false);
        string GerarSolicitacaoAprovacao(short empresa, string obra, int contrato, int origem);

        void LimparSIs();
    }
}
