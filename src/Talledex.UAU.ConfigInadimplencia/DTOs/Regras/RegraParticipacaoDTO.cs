/*
 * Groups, per kind of entity, the lists of items a rule covers, all typed through interfaces. With
 * no constructor, every list starts null and must be created before items are added;
 * RegrasConfigDTO holds one of these as Participa and another as NaoParticipa.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegraParticipacaoDTO : IRegraParticipacaoDTO
    {
        public List<IEmpObraDTO> EmpObra { get; set; }
        public List<IProdutoDTO> Produto { get; set; }
        public List<IPessoaDTO> Pessoa { get; set; }
        public List<ICategPessoaDTO> CategPessoas { get; set; }
        public List<ICategProdutoDTO> CategProduto { get; set; }
        public List<IPadraoCobrancaDTO> PadraoCobranca { get; set; }
        public List<IStatusCobrancaDTO> StatusCobranca { get; set; }
        public List<ITipoParcelaDTO> TipoParcela { get; set; }
        public List<IVendaDTO> Venda { get; set; }
        public List<IQualificacaoDTO> Qualificacao { get; set; }
    }
}
