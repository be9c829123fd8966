/*
 * Holds ten criterion lists, one per kind, such as company and project, product, person and sale.
 * IRegrasConfigDTO uses this shape twice, once for inclusion and once for exclusion.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;
using Newtonsoft.Json;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras
{
    public interface IRegraParticipacaoDTO
    {
        /// <summary>
        /// Each list holds full objects of its kind, not only their codes.
        /// </summary>
        List<IEmpObraDTO> EmpObra { get; set; }
        List<IProdutoDTO> Produto { get; set; }
        List<IPessoaDTO> Pessoa { get; set; }
        List<ICategPessoaDTO> CategPessoas { get; set; }
        List<ICategProdutoDTO> CategProduto { get; set; }
        List<IPadraoCobrancaDTO> PadraoCobranca { get; set; }
        List<IStatusCobrancaDTO> StatusCobranca { get; set; }
        List<ITipoParcelaDTO> TipoParcela { get; set; }
        List<IVendaDTO> Venda { get; set; }
        List<IQualificacaoDTO> Qualificacao { get; set; }
    }
}
