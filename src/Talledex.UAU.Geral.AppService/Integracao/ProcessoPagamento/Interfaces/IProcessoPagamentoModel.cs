/*
 * Read-write contract for one record of IProcessoPagamentoService, combining scalar fields with
 * nested interface-typed objects drawn from this namespace and two others, which the using
 * directives bring in.
 */
using Talledex.UAU.Geral.AppService.Enumeradores;
using Talledex.UAU.Geral.AppService.Integracao.HCM.Interface;
using Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface;
using System;

namespace Talledex.UAU.Geral.AppService.Integracao.ProcessoPagamento.Interfaces
{
    public interface IProcessoPagamentoModel
    {
        int Num_iph { get; set; }
        Nullable<int> CodCifHCM_iph { get; set; }
        string CodFornDescricao { get; set; }

        string CodComp_iph { get; set; }
        bool GerarDocFiscal_iph { get; set; }
        string EspecieDoc_iph { get; set; }
        Nullable<short> DtDocFiscal_iph { get; set; }
        string UsrAlteracao_iph { get; set; }
        DateTime DtAlteracao_iph { get; set; }
        /// <summary>
        /// Nullable, so a record can lack an EnumTipoFornecedor value instead of taking the enum's
        /// default.
        /// </summary>
        EnumTipoFornecedor? TipoFornecedor_iph { get; set; }

        bool ProcServico_iph { get; set; }
        bool Encargo_iph { get; set; }
        bool AgruparProcesso_iph { get; set; }
        bool AgruparComOutrosCIF_iph { get; set; }

        string Descr_comp { get; set; }

        string NomeFornProcAgrupado { get; set; }

        /// <summary>
        /// This and FornecedorProcAgrupadoSelected share one interface, so one concrete type can
        /// fill both.
        /// </summary>
        IPessoasProcessoPagamento FornecedorSelected { get; set; }

        IPessoasProcessoPagamento FornecedorProcAgrupadoSelected { get; set; }

        IComposicaoAtivaModel ComposicaoSelected { get; set; }
        int? TipoImposto { get; set; }
        /// <summary>
        /// Typed by IObjCodigoDescricao, matching the X parameter of BuscarProcessosPagamento.
        /// </summary>
        IObjCodigoDescricao CodReceita { get; set; }

        /// <summary>
        /// Reuses the planning namespace's item contract, matching Y in BuscarProcessosPagamento
        /// and the element type of BuscarInsumos.
        /// </summary>
        IInsumosGeralObraHcmModel InsumoProcesso { get; set; }
    }
}
