/*
 * Writes one usage-log record for the current UAU user through IGerLogUsoSistema, and is skipped
 * in debug builds. The record counts one use and is marked as production when IGerRegistro does
 * not report a test database. Any failure while building or writing it is swallowed, so logging
 * does not stop the caller.
 */
using System;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Interfaces.Gerenciadoras;
using Talledex.UAU.Seguranca.Interfaces.LogUso;
using Talledex.UAU.Repositorio;
using System.Diagnostics;
using System.Reflection;

namespace Talledex.UAU.Seguranca.LogUso
{
    public class LogUsoRegistroUau : ILogUsoUau
    {
        public void RegistrarLogUso(string Modulo_lus, DateTime Data_lus, string Telarecurso_lus, string Detalhe_lus)
        {
            if (IsDebug()) return;

            try
            {
                IGerLogUsoSistema gerLogUso = FabricaServicos.CriarInstanciaObjeto<IGerLogUsoSistema>();
                IGerRegistro gerRegistro = FabricaServicos.CriarInstanciaObjeto<IGerRegistro>();

                LogUsoSistemaInfo logUsoSisInfo = new LogUsoSistemaInfo();
                logUsoSisInfo.Modulo_lus = Modulo_lus;
                logUsoSisInfo.Data_lus = Data_lus;
                logUsoSisInfo.Usuario_lus = UAUInfra.ContextoSeguranca.UsuarioUAU;
                logUsoSisInfo.Telarecurso_lus = Telarecurso_lus;
                logUsoSisInfo.Detalhe_lus = Detalhe_lus;
                logUsoSisInfo.BancoTipoProducao_lus = !gerRegistro.VerificarTipoBancoTeste();
                logUsoSisInfo.Qtdeuso_lus = 1;

                gerLogUso.RegistrarLogUsoSistema(logUsoSisInfo, false);
            }
            catch
            {
                //Ignora
            }
        }

        /// <summary>
        /// Treats the assembly as debug when it carries no DebuggableAttribute or when JIT tracking
        /// is enabled, which debug builds set; in both cases RegistrarLogUso writes nothing.
        /// </summary>
        private bool IsDebug()
        {
            object[] attribs = Assembly.GetExecutingAssembly().GetCustomAttributes(typeof(DebuggableAttribute), true);
            if (attribs == null || attribs.Length == 0)
                return true;

            DebuggableAttribute debug = (DebuggableAttribute)attribs[0];
            if (debug.IsJITTrackingEnabled)
                return true;

            return false;
        }
    }
}
