/*
 * LGPD enumerations: the kind of record (person or prospect) and the action being audited.
 */
namespace Talledex.UAU.Seguranca.LGPD
{
    public enum enTipoCadastro
    {
        Pessoa,
        Prospect
    }
    public enum enTipoAcao
    {
        Consulta,
        Inclusao,
        Alteracao,
        Exclusao,
        Bloqueio,
        Desbloqueio,
        Relatorios
    }
}
