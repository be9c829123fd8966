/*
 * Passes queries for financial pending items (confirmed items, pending parent items, pending
 * apportionments, and the apportionments of one pending item) to a domain object and maps each
 * returned record into a model type T that the caller chooses. The domain object is created once
 * in the constructor and is shared by every query method. Confirmed items are mapped at once into
 * a list. The other methods return lazy sequences, so the domain results are projected only when
 * the caller enumerates them, and again on each further enumeration.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira.Interface;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;


namespace Talledex.UAU.Geral.AppService.Integracao.PendenciaFinanceira
{
    public partial class PendenciaFinanceiraService : ServicesBase, IPendenciaFinanceiraService
    {
        /// <summary>
        /// Set only in the constructor; every query goes through this instance.
        /// </summary>
        private readonly IPendenciaFinanceira dominio;

        public PendenciaFinanceiraService()
        {
            // The factory chooses the concrete implementation of the domain interface, so the
            // behaviour of this service depends on what it returns.
            dominio = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.TeldeLin.HCM.Interfaces.IPendenciaFinanceira>();
        }

        /// <summary>
        /// This is an explicit interface implementation, so it can be called only through an
        /// IPendenciaFinanceiraService reference.
        /// </summary>
        List<T> IPendenciaFinanceiraService.ObterPendenciasConfirmadas<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
        {
            // ToList forces every record through ConvertToConfirmadas inside this call, so a
            // mapping exception is raised here and not later during enumeration.
            return dominio.ObterPendenciasConfirmadas(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData).Select(ConvertToConfirmadas<T>).ToList();
        }

        public IEnumerable<T> ObtemPendenciasPaiPendentes<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
            where T : class, IPendenciaFinanceiraModel, new()
        {
            IEnumerable<object> dado = dominio.ObtemPendenciasPaiPendentes(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData);
            // Nothing is converted until the result is enumerated, so exceptions from
            // ConvertToPendencia appear at that point.
            return dado.Select(ConvertToPendencia<T>);
        }

        public IEnumerable<T> ObtemRateiosPendentes<T>(int empresaIefh, IEnumerable<int?> codPes, int? codCal, DateTime dataInicio, DateTime dataFim, int tipoData)
            where T : class, IPendenciaRateioModel, new()
        {
            IEnumerable<object> dado = dominio.ObtemRateiosPendentes(empresaIefh, codPes, codCal, dataInicio, dataFim, tipoData);
            // As with the parent items above, ConvertToRateio runs only when the caller enumerates
            // the result.
            return dado.Select(ConvertToRateio<T>);
        }

        public IEnumerable<T> ObtemRateiosPorPendencia<T>(int numPendencia) where T : class, IPendenciaRateioModel, new()
        {
            var rateios = dominio.ObtemRateiosPorPendencia(numPendencia)?.Select(x =>
            {
                // NumPfh_pfhr comes from the argument and not from the record. CodRat_pfhr and
                // ValRat_pfhr are read through .Value, so each record is expected to carry both.
                // DhiPen_pfhr is rebuilt by parsing its own string form.
                var model = new T
                {
                    NumPfh_pfhr = numPendencia,
                    CodCcu_pfhr = x.CodCcu_pfhr,
                    CodRat_pfhr = x.CodRat_pfhr.Value.ToString(),
                    DhiPen_pfhr = Convert.ToDateTime(x.DhiPen_pfhr.ToString()),
                    DtCad_pfhr = x.DtCad_pfhr,
                    Erros_pfhr = x.LogErros_pfhr,
                    Num_pfhr = x.Num_pfhr,
                    ValRat_pfhr = x.ValRat_pfhr.Value
                };

                // Only the codes 0 to 3 are given a label, for example 2 becomes "2 - Processo
                // gerado". Any other code leaves Status_pfhr at whatever value a new T gives it.
                switch (x.Status_pfhr)
                {
                    case 0:
                        model.Status_pfhr = "0 - Pendente";
                        break;
                    case 1:
                        model.Status_pfhr = "1 - Erro ao gerar processo";
                        break;
                    case 2:
                        model.Status_pfhr = "2 - Processo gerado";
                        break;
                    case 3:
                        model.Status_pfhr = "3 - Processo excluído";
                        break;
                }

                // Payment fields, and the supplier nested inside this check, are filled only when
                // the record has a Pagamento. Otherwise they keep the defaults of a new T.
                if (x.Pagamento != null)
                {
                    model.Banco = x.Pagamento.NumeroBanco_pfhp == null ? null : (int?)x.Pagamento.NumeroBanco_pfhp;
                    model.Conta = x.Pagamento.ContaBanco_pfhp;
                    model.Convenio = x.Pagamento.ConvenioConta_pfhp;
                    model.Grupo = x.Pagamento.Grupo_pfhp;
                    model.TipoEmissao = x.Pagamento.TipoChq_pfhp;
                    model.FormaPgto = x.Pagamento.FormaPgto_pfhp;
                    model.FormaPgtoConsolidado = x.Pagamento.FormaPgto_pfhp;
                    // A payment type code is padded to two digits, so 5 becomes "05". A null code
                    // stays null.
                    model.TipoPgto = x.Pagamento.TipoPgto_pfhp == null ? null : x.Pagamento.TipoPgto_pfhp.Value.ToString("00");
                    // The consolidated fields start as copies of the record's own form and type of
                    // payment.
                    model.TipoPgtoConsolidado = model.TipoPgto;
                    model.DescFormaPgto = x.Pagamento.FormaDescr;
                    model.DescTipoPg = x.Pagamento.TipoDescr;

                    // The supplier is read only inside the Pagamento branch, so a record with a
                    // supplier but no payment gets no CodFornecedor or Fornecedor.
                    if (x.FornecedorObj != null)
                    {
                        model.CodFornecedor = x.FornecedorObj.Cod_pes;
                        model.Fornecedor = x.FornecedorObj.Nome_pes;
                    }
                }

                return model;
            });

            return rateios ?? new List<T>();
        }

        /// <summary>
        /// Maps one confirmed record. For most fields, the value comes from PendenciaItemRateio
        /// when that item is present and from PendenciaPrincipal when it is null. Anexo, the HCM
        /// company and branch, TipCal, IdProc and TipOpe always come from PendenciaPrincipal, so
        /// every record needs one. The remaining fields come from the record itself.
        /// </summary>
        private T ConvertToConfirmadas<T>(IPendenciaConfirmadaDto entity) where T : class, IPendenciasConfirmadasModel, new()
        {
            try
            {
                // TipoPgto becomes an empty string for a null or zero code and a two-digit string
                // otherwise, so 3 becomes "03".
                return new T
                {
                    Num_Pfhp = entity.Num_pfhp,
                    Anexo = entity.PendenciaPrincipal.Anexos_pfh,
                    Num_pfh = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.Num_pfh : entity.PendenciaItemRateio.NumPfh_pfhr,
                    EmpresaHCM_iefh = entity.PendenciaPrincipal.EmpresaHCM_pfh,
                    FilialHCM_iefh = entity.PendenciaPrincipal.FilialHCM_pfh,
                    CodCcu = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.CodCcu_pfh : entity.PendenciaItemRateio.CodCcu_pfhr,
                    TipTit = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.TipTit_pfh : entity.PendenciaItemRateio.TipTit_pfhr,
                    CodCif = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.CodCif_pfh : entity.PendenciaItemRateio.CodCif_pfhr,
                    Cod_pes = entity.Cod_pes,
                    Nome_pes = entity.Nome_pes,
                    ValTit = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.ValTit_pfh.Value : entity.PendenciaItemRateio.ValRat_pfhr.Value,
                    NumTit = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.NumTit_pfh : entity.PendenciaItemRateio.NumTit_pfhr,
                    NumProc = entity.NumProc_pfhp,
                    CodForn_Proc = entity.CodForn_pfhp,
                    ChqNome_Proc = entity.ChqNome_Proc,
                    TipCol = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.TipCol_pfh : entity.PendenciaItemRateio.TipCol_pfhr,
                    NumCad = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.NumCad_pfh : entity.PendenciaItemRateio.NumCad_pfhr,
                    CodCal = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.CodCal_pfh : entity.PendenciaItemRateio.CodCal_pfhr,
                    TipCal = entity.PendenciaPrincipal.TipCal_pfh,
                    DatEnt = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.DatEnt_pfh : entity.PendenciaItemRateio.DatEnt_pfhr,
                    DatEmi = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.DatEmi_pfh : entity.PendenciaItemRateio.DatEmi_pfhr,
                    VncTit = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.VncTit_pfh : entity.PendenciaItemRateio.VncTit_pfhr,
                    CodRat = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.CodRat_pfh : entity.PendenciaItemRateio.CodRat_pfhr,
                    IdProc = entity.PendenciaPrincipal.IdProc_pfh,
                    TipOpe = entity.PendenciaPrincipal.TipOpe_pfh,
                    TipoPendencia = Convert.ToString(entity.TipoPendencia),
                    DhiPen = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.DhiPen_pfh : entity.PendenciaItemRateio.DhiPen_pfhr,
                    DtCad = entity.PendenciaItemRateio == null ? entity.PendenciaPrincipal.DtCad_pfh : entity.PendenciaItemRateio.DtCad_pfhr,
                    Banco = entity.NumeroBanco_pfhp,
                    Conta = entity.ContaBanco_pfhp,
                    Convenio = entity.ConvenioConta_pfhp,
                    TipoEmissao = entity.TipoChq_pfhp,
                    NumFormaPgto = Convert.ToString(entity.NumFormaPgto),
                    DescFormaPgto = entity.DescFormaPgto,
                    NumTipoPgto = Convert.ToString(entity.NumTipoPgto),
                    TipoPgto = entity.TipoPgto_pfhp != null && entity.TipoPgto_pfhp != 0 ? entity.TipoPgto_pfhp.Value.ToString("00") : string.Empty,
                    DescTipoPg = entity.DescTipoPg,
                    NossoNumero = entity.NossoNumero_pfhp,
                    StatusProc = entity.StatusProc,
                    Grupo = entity.Grupo_pfhp,
                    Fornecedor = entity.Nome_Fornecedor,
                    FormaPgto = entity.FormaPgto_pfhp,
                    PagCodRateio = entity.NumPfhr_pfhp
                };
            }
            catch (Exception)
            {
                // Any failure in the mapping, such as a missing parent item or a null ValTit_pfh
                // or ValRat_pfhr, is passed on to the caller of ObterPendenciasConfirmadas as an
                // exception.
                throw;
            }
        }
    }
}
