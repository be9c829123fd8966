/*
 * Disposable contract exposing a read-only name, a description and a number for an integration.
 */
using Talledex.UAU.Cobranca.Services.Modelos;
using System;

namespace Talledex.UAU.Cobranca.Services.Configuracoes.Bancario
{
    public interface IDTOIntegracaoBancario : IDisposable
    {
        string Nome_int { get; }

        string Descr_int { get; }

        int Num_int { get; }
        
    }
}
