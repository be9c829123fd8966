using Talledex.UAU.ConfigInadimplencia.Helpers;

namespace Talledex.UAU.ContratosVendas.Enumeradores
{
    /// <summary>
    /// EnumValue holds the stored code and the label shown for each member.
    /// </summary>
    public enum TipoPara
    {
        [EnumValue("1", "1 - Sinal")]
        Sinal = 1,
        [EnumValue("2", "2 - Regular")]
        Regular = 2,
        [EnumValue("3", "3 - Intermediária")]
        Intermediaria = 3,
        [EnumValue("4", "4 - Chaves")]
        Chaves = 4,
        [EnumValue("5", "5 - Intermediária sem correção")]
        IntermediariaSemCorrecao = 5,
        /// <summary>
        /// This member has value 6, distinct from Sinal, and matches its attribute code "6".
        /// </summary>
        [EnumValue("6", "6 - Chaves sem correção")]
        ChavesSemCorrecao = 6
    }
}
