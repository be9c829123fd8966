/*
 * Filters a list of overdue installments by an IFiltroNegativacaoDTO and runs the cleanup and
 * normalization of the SPC pool. The filter works in memory. It keeps rows whose EnviadoPara_spc
 * matches the filter, adds the rows for each enabled status, narrows by holder type, client and
 * receipt state, then removes duplicates. The pool method opens its own unit of work and runs both
 * database steps in one transaction.
 */
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Gerenciamento.Entidades;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        private List<IParcelaEmAtrasoDTO> AplicarFiltroSimplesExclusao(List<IParcelaEmAtrasoDTO> parcelasEmAtraso, IFiltroNegativacaoDTO filtro)
        {
            List<IParcelaEmAtrasoDTO> retorno = new List<IParcelaEmAtrasoDTO>();

            // A null list yields a new empty list, and an empty list also yields a new empty list.
            // A null filter returns the input list itself, unfiltered.
            if (parcelasEmAtraso == null)
                return new List<IParcelaEmAtrasoDTO>();
            if (filtro == null)
                return parcelasEmAtraso;
            if (parcelasEmAtraso.Count == 0)
                return new List<IParcelaEmAtrasoDTO>();

            parcelasEmAtraso = parcelasEmAtraso.Where(p => p.EnviadoPara_spc == filtro.EnviadoPara)
                                               .ToList();

            // Each enabled status flag adds its own matches, so a row with Status_spc -1 is added
            // once per enabled flag. With Ativos and Baixados both on, it appears twice until the
            // grouping at the end. With no status flag set, retorno stays empty.
            if (filtro.Ativos)
                retorno.AddRange(parcelasEmAtraso.Where(p => p.Status_spc == 0 || p.Status_spc == -1)
                                                 .ToList());
            if (filtro.Baixados)
                retorno.AddRange(parcelasEmAtraso.Where(p => p.Status_spc == 1 || p.Status_spc == -1)
                                                 .ToList());
            if (filtro.BaixadosManualmente)
                retorno.AddRange(parcelasEmAtraso.Where(p => p.Status_spc == 2 || p.Status_spc == -1)
                                                 .ToList());

            // TitularPrincipal keeps Tipo_Cven 0 and Avalista keeps Tipo_Cven 2. With neither flag
            // set, holder type is not narrowed.
            if (filtro.TitularPrincipal && filtro.Avalista)
                retorno = retorno.Where(p => p.Tipo_Cven == 0 || p.Tipo_Cven == 2).ToList();
            else if (filtro.TitularPrincipal)
                retorno = retorno.Where(p => p.Tipo_Cven == 0).ToList();
            else if (filtro.Avalista)
                retorno = retorno.Where(p => p.Tipo_Cven == 2).ToList();

            // A cod_pes of zero or less leaves clients unfiltered.
            if (filtro.Titular.cod_pes > 0)
                retorno = retorno.Where(p => p.Cliente_CVen == filtro.Titular.cod_pes).ToList();

            // NaoFiltrarRecebidasParcial only takes effect together with
            // BuscaSomenteParcelasRecebidas. In that case it also drops rows whose EhParte is not
            // zero.
            if (filtro.BuscaSomenteParcelasRecebidas && filtro.NaoFiltrarRecebidasParcial)
                retorno = retorno.Where(p => p.ReceberRecebida == 1 && p.EhParte == 0).ToList();
            else if (filtro.BuscaSomenteParcelasRecebidas)
                retorno = retorno.Where(p => p.ReceberRecebida == 1).ToList();

            // Rows with the same key are reduced to the first one added. This removes the copies
            // made by the status union above.
            return retorno.Where(p => p != null)
                          .GroupBy(p => new
                          {
                              p.Empresa_prc,
                              p.Obra_Prc,
                              p.NumVend_prc,
                              p.NumParc_Prc,
                              p.NumParcGer_Prc,
                              p.Tipo_Prc,
                              p.Cliente_CVen,
                              p.Num_spc
                          })
                          .Select(p => p.First())
                          .ToList();
        }


        private void LimparENormalizarPool()
        {
            try
            {
                using (IUauSqlUnitOfWork db = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService regrasInadimplenciaService = db.NewService<IRegrasInadimplenciaService>();

                    // When no pool record exists, the method returns before a transaction is
                    // started.
                    if (!regrasInadimplenciaService.ExisteRegistroPoolSPC())
                        return;

                    // Cleanup runs before normalization in the same transaction. Commit is reached
                    // only if both calls return without throwing.
                    db.Begin();
                    regrasInadimplenciaService.LimpezaInconsistenciasSql();
                    regrasInadimplenciaService.NormalizacaoPoolSql();
                    db.Commit();
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
