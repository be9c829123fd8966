/*
 * Builds an object of the caller's chosen model type, one that implements IPendenciaRateioModel,
 * from a dynamic record by reading its members one by one. A failed conversion gives back null
 * instead of throwing.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Geral.AppService.Integracao.GED.Helper;
using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface;
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira {
    public partial class PendenciaFinanceiraService : ServicesBase, IPendenciaFinanceiraService {
        #region Metodos Privados
        /// <summary>
        /// The members of the dynamic record are found by name only at run time. T needs a public
        /// parameterless constructor so the initializer can fill it.
        /// </summary>
        private T ConvertToRateio<T>(dynamic entity) where T : class, IPendenciaRateioModel, new() {
            try {
                // Erros_pfhr is read from the member LogErros_pfhr. The (decimal) cast fails on a
                // null value, while the (int?) casts accept null.
                var result = new T {
                    CodRat_pfhr = Convert.ToString(entity.CodRat_pfhr),
                    CodCcu_pfhr = Convert.ToString(entity.CodCcu_pfhr),
                    ValRat_pfhr = (decimal)entity.ValRat_pfhr,
                    DhiPen_pfhr = Convert.ToDateTime(entity.DhiPen_pfhr),
                    DtCad_pfhr = Convert.ToDateTime(entity.DtCad_pfhr),
                    Num_pfhr = Convert.ToInt32(entity.Num_pfhr),
                    NumPfh_pfhr = Convert.ToInt32(entity.NumPfh_pfhr),
                    Erros_pfhr = Convert.ToString(entity.LogErros_pfhr),
                    Status_pfhr = Convert.ToString(entity.Status_pfhr),
                    Grupo = (int?)entity.Grupo,
                    CodFornecedor = (int?)entity.CodFornecedor,
                    Fornecedor = Convert.ToString(entity.Fornecedor),
                    Banco = (int?)entity.Banco,
                    Conta = Convert.ToString(entity.Conta),
                    Convenio = Convert.ToString(entity.Convenio),
                    TipoEmissao = Convert.ToString(entity.TipoEmissao),
                    FormaPgto = Convert.ToString(entity.FormaPgto),
                    DescFormaPgto = Convert.ToString(entity.DescFormaPgto),
                    TipoPgto = Convert.ToString(entity.TipoPgto),
                    DescTipoPg = Convert.ToString(entity.DescTipoPg)
                };

                return result;
            } catch {
                // A missing member, a failed cast or a bad date all end here. The exception is
                // dropped, so callers must check for null.
                return null;
            }
        }
        #endregion
    }
}
