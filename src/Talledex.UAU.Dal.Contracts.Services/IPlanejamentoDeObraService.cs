/*
 * Declares queries and writes for IInsumosVinculoHCM planning entries, most of them given the
 * logged-in user name as a string. Writes are generic over a reference type implementing that
 * interface and return an int. Company lookups accept a nullable short.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPlanejamentoDeObraService
    {
        IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoDeObra(string usuarioLogado);
        IEnumerable<IInsumosGeral> BuscarInsumosGeralObraHcm(string usuarioLogado);
        IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObraParaValidacao(IInsumosVinculoHCM novoInsumo);
        IEnumerable<IObras> BuscarObrasPorEmpresa(string usuarioLogado, short? idEmpresa);
        /// <summary>
        /// The constraint lets callers pass any concrete class implementing IInsumosVinculoHCM; the
        /// user name travels beside the entity, not inside it.
        /// </summary>
        int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IInsumosVinculoHCM;
        int AlterarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IInsumosVinculoHCM;
        int DeletePlanejamentoDeObra(int IdInsumosVinculoHCM);
        bool VerificaSePossuiProcessoDePagamento<T>(T item) where T : class, IInsumosVinculoHCM;
        bool BuscarEmpresaComObra(short? IdEmpresa, string codObra);
        /// <summary>
        /// Only cif is required; empresa, obra and cargo default to null when a caller omits them.
        /// </summary>
        IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoPorItensDaPendencia(string cif, int? empresa = null, string obra = null, string cargo = null);
        IEnumerable<ICompIns> ObtenhaInsumoDoPlanejamento(int empresa, string obra, string insumo, DateTime mesInsumo);
        string BuscarObraForaDaBase(short empresa_iefh, IEnumerable<string> enumerable);
    }
}
