/*
 * Maps a web call outcome onto IResultadoIntermediarioDto the same way as the boleto mapping, and
 * also fills Codigo from the HTTP status.
 */
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Cobranca.Services.Configuracoes
{
    public static class ResultadoIntermediarioServicoWeb
    {
        public static void MapResultadoServicoWebParaResultado(this IResultadoIntermediarioDto resultado, ResultadoServicosWeb resultadoWeb)
        {
            if (resultadoWeb.IsSuccessful)
            {
                // Codigo is set in both branches by converting StatusCode with Convert.ToInt32, so
                // a failed call still records its numeric status.
                resultado.Codigo = Convert.ToInt32(resultadoWeb.StatusCode);
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                resultado.Mensagens.AppendLine(resultadoWeb.Texto);
            }
            else
            {
                resultado.Codigo = Convert.ToInt32(resultadoWeb.StatusCode);
                resultado.Sucesso = resultadoWeb.IsSuccessful;
                // In this branch Sucesso is false; Mensagens gets the header and then the status
                // line, while NotificacaoDeErros gets only the status line.
                resultado.Mensagens.AppendLine("Erro ao realizar requisição para o intermediário digital:");
                resultado.NotificacaoDeErros.AppendLine(resultadoWeb.StatusCode + " - " + EnHttpCodeIntermediario.GetStatusCode(resultadoWeb.StatusCode).Descricao);
                resultado.Mensagens.AppendLine(resultadoWeb.StatusCode + " - " + EnHttpCodeIntermediario.GetStatusCode(resultadoWeb.StatusCode).Descricao);
            }
        }

        /// <summary>
        /// Appends "Motivo: " plus inconsistencia.msg only when the call failed; on success nothing
        /// is written and inconsistencia is not read.
        /// </summary>
        public static void MapResultadoServicoWebInconsistenciaParaResultado(this IResultadoIntermediarioDto resultado, ResultadoServicosWeb resultadoWeb, RespostaPJBankRegistroInconsistencia inconsistencia)
        {
            if (!resultadoWeb.IsSuccessful)
            {
                resultado.Mensagens.AppendLine($"Motivo: {inconsistencia.msg}");
            }
        }
    }

}
