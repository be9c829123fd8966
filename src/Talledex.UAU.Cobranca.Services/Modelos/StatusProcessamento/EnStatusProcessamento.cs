/*
 * Maps a status string plus an origin of processing to a numeric code, and back. Each of the six
 * codes has the same number and status string as an EnBacen entry: 2, 21, 22 and 23 are
 * "CONCLUIDA", and 6 and 28 are "REMOVIDA_PELO_USUARIO_RECEBEDOR". So a code found here can be
 * passed to EnBacen.BuscarPorCodigo. Each pair of status and origin occurs once, which lets the
 * combined lookup return a single entry.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Cobranca.Services.Modelos.StatusCode;

namespace Talledex.UAU.Cobranca.Services.Modelos.StatusProcessamento;

public class EnStatusProcessamento : BaseStatus
{
    public EnLocalOrigemProcessamento LocalOrigem { get; set; }

    /// <summary>
    /// The status string is passed to BaseStatus as its description, so Descricao holds values such
    /// as "CONCLUIDA", not readable text.
    /// </summary>
    public EnStatusProcessamento(int codigo, string status, EnLocalOrigemProcessamento local) : base(codigo, status)
    {
        LocalOrigem = local;
    }

    /// <summary>
    /// Both parts must match: ("CONCLUIDA", GestaoPix) returns code 21, while
    /// ("REMOVIDA_PELO_USUARIO_RECEBEDOR", WebHook) has no entry and returns null.
    /// </summary>
    public static EnStatusProcessamento BuscarPorStatusELocalOrigem(string status, EnLocalOrigemProcessamento local)
    {
        return ListaStatus.Where(d => d.Descricao == status && d.LocalOrigem == local).FirstOrDefault();
    }

    public static EnStatusProcessamento BuscarPorCodigo(int codigo)
    {
        return ListaStatus.Where(d => d.Codigo == codigo).FirstOrDefault();
    }

    public static EnStatusProcessamento Recebida = new EnStatusProcessamento(
        2,
        "CONCLUIDA",
        EnLocalOrigemProcessamento.Recebida
    );

    public static EnStatusProcessamento RecebidaGestaoPix = new EnStatusProcessamento(
        21,
        "CONCLUIDA",
        EnLocalOrigemProcessamento.GestaoPix
    );

    public static EnStatusProcessamento RecebidaWebHook = new EnStatusProcessamento(
        22,
        "CONCLUIDA",
        EnLocalOrigemProcessamento.WebHook
    );

    public static EnStatusProcessamento RecebidaProUAU = new EnStatusProcessamento(
        23,
        "CONCLUIDA",
        EnLocalOrigemProcessamento.ProUAU
    );

    public static EnStatusProcessamento RemovidaGestaoPix = new EnStatusProcessamento(
        6,
        "REMOVIDA_PELO_USUARIO_RECEBEDOR",
        EnLocalOrigemProcessamento.GestaoPix
    );

    public static EnStatusProcessamento RemovidaProUAU = new EnStatusProcessamento(
        28,
        "REMOVIDA_PELO_USUARIO_RECEBEDOR",
        EnLocalOrigemProcessamento.ProUAU
    );

    /// <summary>
    /// Builds a new six-item list on every access; a new state must be listed here for either
    /// lookup to find it.
    /// </summary>
    public static List<EnStatusProcessamento> ListaStatus => new()
    {
        Recebida,
        RecebidaGestaoPix,
        RecebidaWebHook,
        RecebidaProUAU,
        RemovidaGestaoPix,
        RemovidaProUAU,
    };
}
