/*
 * Mirrors the participation groups with concrete Participacao DTO lists, so Newtonsoft.Json can
 * create each element when reading. As there is no constructor, a list absent from the JSON stays
 * null rather than empty.
 */
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao;
using System.Collections.Generic;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegraParticipacaoOutputDTO
    {
        public List<EmpObraDTO> EmpObra { get; set; }
        public List<ProdutoDTO> Produto { get; set; }
        public List<PessoaDTO> Pessoa { get; set; }
        public List<CategPessoaDTO> CategPessoas { get; set; }
        public List<CategProdutoDTO> CategProduto { get; set; }
        public List<PadraoCobrancaDTO> PadraoCobranca { get; set; }
        public List<StatusCobrancaDTO> StatusCobranca { get; set; }
        public List<TipoParcelaDTO> TipoParcela { get; set; }
        public List<VendaDTO> Venda { get; set; }
        public List<QualificacaoDTO> Qualificacao { get; set; }
    }
}
