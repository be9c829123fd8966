/*
 * Nests three enums naming kinds of query; none sets explicit values, so members number from zero
 * and reordering them changes their values.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.Enum
{
    public class EnumeradoresGerais
    {
        public enum EnTipoConsulta
        {
            Produtos,
            ValoresParcela,
            Descontos,
            Custas,
            ParcPagto,
            DadosVenda,
            PlanoIdx,
            Configuracao
        }

        public enum EnTipoConsultaAnali
        {
            /// <summary>
            /// Shares its name and value zero with EnTipoConsultaSint.DadosCorrecao, but the two
            /// are distinct types.
            /// </summary>
            DadosCorrecao,
            DadosCliente
        }

        public enum EnTipoConsultaSint
        {
            DadosCorrecao,
            DadosCabecalho,
            StatusParcelas,
            DataCalcDistrato
        }
    }
}
