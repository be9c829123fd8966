/*
 * Contract for HCM payment process configuration. It covers creating, listing, saving, updating
 * and deleting processes. It also offers lookups of suppliers, active compositions, tax codes by
 * type and input items, including one within a given company, obra and month.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoPagamento
{
    public interface IProcessoPagamento
    {
        IEnumerable<IIntegracaoProcessoPagtoHCM> BuscarProcessosPagamento();
        /// <summary>
        /// Save and update are generic over any class implementing IIntegracaoProcessoPagtoHCM, and
        /// both return an int.
        /// </summary>
        int GravarProcessosPagamento<T>(T value) where T: class, IIntegracaoProcessoPagtoHCM;
        int AtualizarProcessoPagamento<T>(T value) where T: class, IIntegracaoProcessoPagtoHCM;
        IIntegracaoProcessoPagtoHCM CreateNew();
        IEnumerable<IPessoas> BuscarFornecedores();
        bool ExisteCIF(int numProc, short codCIF);
        int DeleteProcessoIntegracao(int idProcessoIntegracao);
        IEnumerable<IComposicoes> BuscarComposicoesAtivas();
        IEnumerable<ICodigoImposto> BuscarCodigoImpostoPorTipo(int tipoImposto);
        IEnumerable<IInsumosGeral> BuscarInsumosGeral(string usuario);
        IInsumosGeral BuscarInsumoGeral(string codIns_iph);
        int BuscarTipoInsumo(string codIns_iph, string obra, int numEmp);
        IInsumosGeral BuscarInsumoNaObra(string codInsumo, int empresa, string obra, DateTime mesInsumo);
    }
}
