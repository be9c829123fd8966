/*
 * Two flags inside a listing entry, each false when its key is absent.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus
{
    public class AcoesPermitidas
    {
        public bool emitir_segunda_via { get; set; }
        public bool comandar_instrucao_alterar_dados_cobranca { get; set; }
    }
}
