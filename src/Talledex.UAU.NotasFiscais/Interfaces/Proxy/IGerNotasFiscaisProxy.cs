/*
 * Proxy contract for importing XML files from the default folder and for generating a receipt from
 * a process; ArquivoXMLNotaFiscal delegates its import to the first.
 */
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;

namespace Talledex.UAU.NotasFiscais.Interfaces.Proxy
{
    public interface IGerNotasFiscaisProxy
    {
        void ImportarArquivosXMLnaPastaPadrao();

        void GerarReciboPeloProcesso(int empresa, String obra, String processo, DateTime dataentrada, String especie, Int64 lngCodFornecedor, Int32 numeroParcela, Boolean vincularNotaDescontos);
    }
}
