/*
 * Plain holder of three string properties with no logic. QtdeServico is text, not a number, so no
 * numeric checks apply.
 */
namespace Talledex.UAU.Reports.Obras.ItensRequisicaoFatDireto.Modelos
{
    public class VinculosItensRequisicao
    {
        public string CodigoDescricaoServico { get; set; }
        public string UnidadeServico { get; set; }
        public string QtdeServico { get; set; }
    }
}
