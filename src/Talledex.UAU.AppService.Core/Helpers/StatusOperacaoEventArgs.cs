/*
 * Carries progress reports to event handlers: a percentage, a step byte, a message, a success flag
 * and a status. Two constructors describe work in progress: they default the status to Andamento
 * and always set Sucesso to true. The other two describe a final message: they fix Progresso at
 * 100 and Etapa at 0, default the status to Pendencia, and take success from the caller.
 */
using System;

namespace Talledex.UAU.AppService.Core.Helpers
{
  public delegate void StatusOperacaoEventHandler(object sender, StatusOperacaoEventArgs e);

  public class StatusOperacaoEventArgs : EventArgs
  {
    public StatusOperacaoEventArgs(Int32 pProgresso, Byte pEtapa, String pMensagem, StatusOperacaoAction pStatus = StatusOperacaoAction.Andamento)
    {
      Mensagem = pMensagem;
      Progresso = pProgresso;
      Status = pStatus;
      Sucesso = true;
      Etapa = pEtapa;
    }

    /// <summary>
    /// Mensagem is set to an empty string, not null, so handlers can read it without a null check.
    /// </summary>
    public StatusOperacaoEventArgs(Int32 pProgresso, Byte pEtapa, StatusOperacaoAction pStatus = StatusOperacaoAction.Andamento)
    {
      Mensagem = string.Empty;
      Progresso = pProgresso;
      Status = pStatus;
      Sucesso = true;
      Etapa = pEtapa;
    }

    public StatusOperacaoEventArgs(String pMensagemExecucao, Boolean pSucesso = true, StatusOperacaoAction pStatus = StatusOperacaoAction.Pendencia)
    {
      Progresso = 100;
      Status = pStatus;
      Mensagem = pMensagemExecucao;
      Sucesso = pSucesso;
      Etapa = 0;
    }

    /// <summary>
    /// The builder is turned into a string once, here. Text appended to it later does not change
    /// Mensagem.
    /// </summary>
    public StatusOperacaoEventArgs(System.Text.StringBuilder pMensagemExecucao, Boolean pSucesso = true, StatusOperacaoAction pStatus = StatusOperacaoAction.Pendencia)
    {
      Progresso = 100;
      Status = pStatus;
      Mensagem = pMensagemExecucao.ToString();
      Sucesso = pSucesso;
      Etapa = 0;
    }

    public String Mensagem { get; set; }

    public Int32 Progresso { get; set; }

    public Byte Etapa { get; set; }

    public Boolean Sucesso { get; set; }

    public StatusOperacaoAction Status { get; set; }
  }

  /// <summary>
  /// Members take the values 0 to 6 in declaration order. Reordering changes any stored or compared
  /// numbers.
  /// </summary>
  public enum StatusOperacaoAction
  {
    Inicio,
    Andamento,
    Finalizado,
    Pendencia,
    UpdateProgress,
    ShowResult,
    Finalizar,
  }
}
