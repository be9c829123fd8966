/*
 * Extension methods that copy the outcome of an HTTP call to the digital intermediary onto a
 * boleto result. The first sets Sucesso and, on success, appends the response text to Mensagens;
 * on failure it writes a header and a status line. The second adds a reason line only on failure,
 * so calling it after the first puts the reason below the status line.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Cobranca.Services.Configuracoes
{
    public static class ResultadoBoletoDigitalServicoWeb
    {
        public static void MapResultadoServicoWebParaResultadoBoletoDigital(this IResultadoBoletoDigital resultado, ResultadoServicosWeb resultadoWeb, RespostaPJBankRegistroInconsistencia retorno)
        {
            if (resultadoWeb.IsSuccessful)
            {
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                resultado.Mensagens.AppendLine(resultadoWeb.Texto);
            }
            else
            {
                // On failure Mensagens gets the fixed header and then the status line, while
                // NotificacaoDeErros gets only the status line.
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                resultado.Mensagens.AppendLine("Erro ao realizar requisição para o intermediário digital:");
                // The status line is the status code's string form, " - ", and the description
                // EnHttpCodeIntermediario.GetStatusCode returns for that code.
                resultado.NotificacaoDeErros.AppendLine(resultadoWeb.StatusCode + " - " + EnHttpCodeIntermediario.GetStatusCode(resultadoWeb.StatusCode).Descricao);
                resultado.Mensagens.AppendLine(resultadoWeb.StatusCode + " - " + EnHttpCodeIntermediario.GetStatusCode(resultadoWeb.StatusCode).Descricao);
            }
        }

        public static void MapResultadoServicoWebInconsistenciaParaResultadoBoletoDigital(this IResultadoIntermediarioDto resultado, ResultadoServicosWeb resultadoWeb, RespostaPJBankRegistroInconsistencia inconsistencia)
        {
            if (!resultadoWeb.IsSuccessful)
            {
                resultado.Mensagens.AppendLine($"Motivo: {inconsistencia.msg}");
            }
        }
    }
}
