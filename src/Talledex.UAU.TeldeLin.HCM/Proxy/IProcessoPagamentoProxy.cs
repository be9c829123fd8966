/*
 * Declares the operations for building a payment process from a ProcessoAgrupadoCif. They cover
 * control number generation, bank and payment-setting lookup, unit conversion, and adding or
 * deleting attachments for a key.
 */
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using System.Text;

namespace Talledex.UAU.TeldeLin.HCM.Proxy
{
  /// <summary>
  /// Interface proxy para página GerarProcessoPagamento.aspx
  /// </summary>
  public interface IProcessoPagamentoProxy
  {
    /// <summary>
    /// Results come back through the by-reference StringBuilder and the success out flag, not a
    /// return value.
    /// </summary>
    void GerarProcPagamento(ProcessoAgrupadoCif dadosOriginais, ref StringBuilder sb, string user, IWsIntegracaoHCM wsIntegracao, out bool success);
    double GeraNumControl(string chave, int empresa);
    /// <summary>
    /// Lookup results are written into the ref parameters, so callers must pass assigned variables;
    /// unlike RetornaConfigoFormaTipoPgto it also fills convenioConta.
    /// </summary>
    void RetornaConfigPgtoBanco(int empresa, string obra, string usuario, double valorPgto, long fornecedor, ref string tipoEmissao, ref string formaPgto, ref int tipoPgto, ref short banco, ref string conta, ref string convenioConta);
    void RetornaConfigoFormaTipoPgto(int empresa, string obra, string usuario, double valorPgto, long fornecedor, ref string tipoEmissao, ref string formaPgto, ref int tipoPgto, ref short banco, ref string conta);
    void ConverteUnidade(byte tipo, double valor, out double valConvertido, string unid, string unidConvertido);
    void AdicionaComentarioAnexo(string mensagem, string chave, string usuario);
    void ExcluirAnexos(string chave);
  }
}
