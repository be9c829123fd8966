/*
 * Defines the integration operations. Two return lookup lists using the given URL and credentials,
 * one checks whether an installment was already sent, and three run the write-off, unmark and send
 * steps. The last one reads a general configuration value.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.Proxy
{
    public interface IInadimplenciaProxy
    {
        List<IInadimplenciaPopUpDTO> ListarNaturezaInclusao(string url, string operador, string senha);

        List<IInadimplenciaPopUpDTO> ListarMotivoExclusao(string url, string operador, string senha);

        /// <summary>
        /// The installment is keyed by company, project, sale, installment number, general
        /// installment number, type and holder code.
        /// </summary>
        bool ExisteParcelaEnviadaSPC(short empresa, string obra, int numVenda, int numParc, int numParcGer, string tipoParc, int codTitular);

        string ProcessarBaixaNegativacaoIntegradoras(string usuario, short empresa, string obra, int numVenda);

        void ExecutarDesmarcarBaixaAutomaticaParcelas(short empresa, string obra, int numVenda);

        /// <summary>
        /// Returns a string and takes the destination as an int.
        /// </summary>
        string ExecutarEnvioNegativacaoIntegradoras(string usuario, List<IParcelaEmAtrasoDTO> resultado, int enviadoPara);

        string ConsultarConfigGerais(string item, string configuracao);
    }
}
