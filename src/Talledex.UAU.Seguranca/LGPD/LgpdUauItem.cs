using Talledex.UAU.Seguranca.LGPD.Estrutura;
using Talledex.UAU.Seguranca.LGPD.Interfaces;
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD
{
    /// <summary>
    /// Helper intererno para trafegar os elementos
    /// </summary>
    internal class LgpdUauItem
    {
        public ITabelaLgpd Tabela { get; set; }
        public List<PesHashInfoLgpd> Valores { get; set; }
    }

}
