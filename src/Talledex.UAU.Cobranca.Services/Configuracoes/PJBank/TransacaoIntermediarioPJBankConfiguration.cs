/*
 * Copies each public property of a PJBank credentialing response, except status and msg, into the
 * intermediary's Credenciais list as name/value pairs.
 */
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobrancas.Services.Dominios;

namespace Talledex.UAU.Cobranca.Services.Configuracoes.PJBank
{
    public static class TransacaoIntermediarioPJBankConfiguration
    {
        public static void MapRespotaCredenciamentoContaPJBankParaIntermediarioDigitalCob(this IntermediarioDigitalCob intermediario, RespostaPJBankCredenciamentoConta resposta)
        {
            // Reflection does not guarantee property order, so the order of the added credentials
            // may vary.
            foreach (var propriedade in resposta.GetType().GetProperties())
            {
                if (propriedade.Name != "status"
                    && propriedade.Name != "msg")
                {
                    var valor = propriedade.GetValue(resposta);
                    // Null or empty values are stored as null. Calling the method again adds the
                    // same keys a second time.
                    intermediario.Credenciais.Add(new IntermediarioDigitalCredencial() { Chave_idcc = propriedade.Name, Valor_idcc = string.IsNullOrEmpty(valor?.ToString()) ? null : valor.ToString() });
                }
            }
        }
    }
}
