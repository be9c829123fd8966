/*
 * Records one usage entry per call. The caller's model is converted into a LogUsoSistemaInfo and
 * stamped with the current UAU user, the database-type flag and a count of 1. It is then written
 * through a shared GerLogUsoSistema. The writer and the flag are created together on the first
 * call and kept in a static field for the whole process.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Comp;
using Talledex.UAU.Geral.AppService.LogUsoUau;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Repositorio;
using System.Diagnostics;

namespace Talledex.UAU.Geral.AppService.LogUsoUau
{
    public class LogUsoService : ServicesBase
    {
        private class InfoServiceLog
        {
            public GerLogUsoSistema Gerenciadora;
            public bool BancoDadosTeste { get; set; }
        }
        private static InfoServiceLog Registro;
        private static readonly object RegistroLock = new object();


        public void RegistrarLogUso<T>(T value) where T : class, ILogUsoUau
        {
            IsDebug = false;
            if (IsDebug) return;

            if (Registro == null)
            {
                lock (RegistroLock)
                {
                    // This second check runs inside the lock. Threads that waited while another
                    // thread built the record find it already set and reuse it, so the record is
                    // built once.
                    if (Registro == null)
                    {
                        InfoServiceLog novoRegistro = new InfoServiceLog();
                        novoRegistro.Gerenciadora = new GerLogUsoSistema();
                        GerRegistro gerRegistro = new GerRegistro();
                        // The stored flag is the negation of VerificarTipoBancoTeste, and that
                        // negated value is what gets written to BancoTipoProducao_lus.
                        novoRegistro.BancoDadosTeste = (gerRegistro.VerificarTipoBancoTeste() == false);
                        Registro = novoRegistro;
                    }
                }
            }

            LogUsoSistemaInfo log = ConverterModelParaInfo<LogUsoSistemaInfo>(value);

            log.Usuario_lus = UAUInfra.ContextoSeguranca.UsuarioUAU;
            log.BancoTipoProducao_lus = Registro.BancoDadosTeste;
            log.Qtdeuso_lus = 1;

            Registro.Gerenciadora.RegistrarLogUsoSistema(log, true);
        }

        [Conditional("DEBUG")]
        private void ModificarStatus()
        {
            IsDebug = true;
        }

        private bool IsDebug { get; set; }
    }
}
