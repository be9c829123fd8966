/*
 * Extension methods that fill a PesLogAuditInfo before it is inserted. AddConfiguracaoLog stores
 * the target code in either the person column or the prospect column, and sets the action,
 * timestamp, current UAU user and context ID. AddConfiguracaoOrigem stores a "module - class -
 * method" text for a method found by walking the current call stack, narrowed to frames of the
 * application's namespaces.
 */
using Talledex.UAU.Repositorio;
using Talledex.UAU.Seguranca.LGPD.Logs;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.Seguranca.LGPD
{
    public static class PesAuditLogExtension
    {
        public static void AddConfiguracaoLog(this PesLogAuditInfo infoAuditLog, enTipoAcao tipoAcao, ContextoLog contexto, int codigo)
        {
            // One of the two code columns is filled and the other is set to NULL, chosen by the
            // context's TipoPessoa.
            if (contexto.TipoPessoa == enTipoCadastro.Pessoa)
            {
                infoAuditLog.CodPes_PLog = codigo;
                infoAuditLog.SetColumnNull("CodProspect_PLog");
            }
            else
            {
                infoAuditLog.CodProspect_PLog = codigo;
                infoAuditLog.SetColumnNull("CodPes_PLog");
            }

            infoAuditLog.Acao_PLog = (byte)tipoAcao;
            infoAuditLog.DtCad_PLog = DateTime.Now;
            infoAuditLog.UsrCad_PLog = ContextoSeguranca.UsuarioUAU;
            infoAuditLog.CodClgpd_Plog = contexto.ID;
        }

        /// <summary>
        /// This LayoutFiscal overload always writes the code as a prospect.
        /// </summary>
        public static void AddConfiguracaoLog(this PesLogAuditInfo infoAuditLog, enTipoAcao tipoAcao, LayoutFiscal contexto, int codigo)
        {
            infoAuditLog.CodProspect_PLog = codigo;
            infoAuditLog.SetColumnNull("CodPes_PLog");

            infoAuditLog.Acao_PLog = (byte)tipoAcao;
            infoAuditLog.DtCad_PLog = DateTime.Now;
            infoAuditLog.UsrCad_PLog = ContextoSeguranca.UsuarioUAU;
            infoAuditLog.CodClgpd_Plog = contexto.ID;
        }

        public static void AddConfiguracaoOrigem(this PesLogAuditInfo infoAuditLog)
        {
            infoAuditLog.Origem_PLog = OrigemDaChamadaDoLog();
        }

        private static string OrigemDaChamadaDoLog()
        {
            StackTrace stackTrace = new StackTrace();
            LogAuditModel model = new LogAuditModel();

            // With no frames, the origin is the empty model, whose text is " -  - ".
            if (stackTrace.FrameCount == 0)
                return model.ToString();

            // Walks the frames from the last index (the outermost caller) down to 0 (this method),
            // so the list is ordered outermost first; with 4 frames it reads frames 3, 2, 1 and 0.
            int metodo = 1;
            MethodBase metodoChamador = stackTrace.GetFrame(stackTrace.FrameCount - metodo).GetMethod();

            var listaMetodoChamador = new List<MethodBase>();

            do
            {
                listaMetodoChamador.Add(metodoChamador);

                metodo++;

                if (stackTrace.FrameCount - metodo < 0)
                    break;

                metodoChamador = stackTrace.GetFrame(stackTrace.FrameCount - metodo).GetMethod();

            } while (true);

            if (listaMetodoChamador.Count == 0)
                return model.ToString();

            // If any frame belongs to a type whose full name contains talledex, uau. or uauapi.,
            // only those frames are kept; otherwise the whole stack is used.
            if (listaMetodoChamador.Where(x => x.DeclaringType != null &&
                                               (x.DeclaringType.FullName.ToLower().IndexOf("talledex") > -1 ||
                                                x.DeclaringType.FullName.ToLower().IndexOf("uau.") > -1 ||
                                                x.DeclaringType.FullName.ToLower().IndexOf("uauapi.") > -1)).ToList().Count > 0)
            {
                listaMetodoChamador = listaMetodoChamador.Where(x => x.DeclaringType != null &&
                                                                     (x.DeclaringType.FullName.ToLower().IndexOf("talledex") > -1 ||
                                                                      x.DeclaringType.FullName.ToLower().IndexOf("uau.") > -1 ||
                                                          x.DeclaringType.FullName.ToLower().IndexOf("uauapi.") > -1)).ToList();
            }

            // When the module name of the first kept frame contains uauapi., the next entry is
            // taken instead of it.
            var posicao = (listaMetodoChamador[0].Module.Name.ToLower().IndexOf("uauapi.") > -1) ? 1 : 0;
            metodoChamador = listaMetodoChamador[posicao];

            model.NomeModulo = metodoChamador.Module.Name;
            model.NomeClasse = metodoChamador.ReflectedType.Name;
            model.NomeMetodo = metodoChamador.Name;

            return model.ToString();
        }
    }
}
