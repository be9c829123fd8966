using System;
using System.Collections.Generic;
using System.Text;

namespace Talledex.UAU.TeldeLin.HCM
{
    /// <summary>Yes/no flags stored as 0 and 1.</summary>
    public enum EnumSimNao
    {
        Nao = 0,
        Sim = 1
    }

    internal static class ExtensoesHcm
    {
        /// <summary>
        /// Rounds to qtdeDecimais places with halves going up, as the ERP's ArredN does.
        /// </summary>
        public static double ArredN(this double valor, int qtdeDecimais)
        {
            double fator = Math.Pow(10, qtdeDecimais);
            return Math.Floor(valor * fator + 0.5) / fator;
        }

        /// <summary>Splits the items into arrays of at most tamanho items, in order.</summary>
        public static IEnumerable<T[]> Chunk<T>(this IEnumerable<T> itens, int tamanho)
        {
            var bloco = new List<T>(tamanho);
            foreach (var item in itens)
            {
                bloco.Add(item);
                if (bloco.Count == tamanho)
                {
                    yield return bloco.ToArray();
                    bloco.Clear();
                }
            }
            if (bloco.Count > 0)
                yield return bloco.ToArray();
        }

        /// <summary>Whether the text built so far ends with valor.</summary>
        public static bool EndsWith(this StringBuilder texto, string valor)
        {
            return texto.Length >= valor.Length && texto.ToString(texto.Length - valor.Length, valor.Length) == valor;
        }
    }
}

namespace Talledex.UAU.TeldeLin.HCM
{
    /// <summary>Values of AtInat_pes: 0 active, 1 inactive.</summary>
    internal static class EAtivoInativo
    {
        public const byte Ativo = 0;
        public const byte Inativo = 1;
    }

    /// <summary>Values of IntExt_pes, as the ERP's TipoCadastro: 1 internal, 2 external.</summary>
    internal static class EInternoExterno
    {
        public const byte Interno = 1;
        public const byte Externo = 2;
    }
}
