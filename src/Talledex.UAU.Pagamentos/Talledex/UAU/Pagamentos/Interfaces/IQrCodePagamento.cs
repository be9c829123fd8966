/*
 * Declares Pix and JWT string helpers. Most take a string and return a string.
 * ObterTXIDPixCopiaCola, ObterLinhaDigitavel and RetornaTxidDecodificado also return a txid
 * through out parameters, so one call yields two or three results. ObterTxid and ObterJsonEnvio
 * work with object, so callers cast.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Pagamentos.Interfaces
{
    public interface IQrCodePagamento
    {
        string ObterTXIDPixCopiaCola(string caminhoPdf, out string txid, out string copiaECola);
        string ObterLinhaDigitavel(string caminhoPdf, out string txid);
        string RetornaUrlPixCopiaECola(string pixCopiaECola);
        string BuscaTokenJwtUrl(string url);
        string DecodificaTokenJWT(string jwt);
        string ObterTxid(object obj);
        object ObterJsonEnvio(string payload);
        string RetornaTxidDecodificado(string pixCopiaCola, out string txid);
        string RetornaChavePix(string pixCopiaCola);
        string ObterTxidPixCopiaEColaEstatico(string pixCopiaECola);
    }
}
