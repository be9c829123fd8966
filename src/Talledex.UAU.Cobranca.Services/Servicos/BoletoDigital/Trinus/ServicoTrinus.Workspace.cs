using System;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Trinus
{
    /// <summary>
    /// Workspaces belong to the Santander integration; as for BIB, this bank does not support them.
    /// </summary>
    public partial class ServicoTrinus
    {
        public IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotSupportedException();
        }

        public IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {
            throw new NotSupportedException();
        }
    }
}
