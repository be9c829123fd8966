/*
 * Registers or unregisters a built component by running RegAsm for .NET types or regsvr32 for DLL
 * and OCX, through ExecutorProcesso with elevation requested. ExecutarRegistro picks the tool with
 * ConsultarTipo and the arguments with MontarParametros. It then judges the outcome from the
 * tool's output text or from the executor's Sucesso flag.
 */
using System;
using System.IO;

namespace VelraVio.Controller
{
    public class RegistroControl
    {
        public enum FormaRegistro
        {
            Registrar,
            DesRegistrar
        }

        public static bool ExecutarRegistro(ComponenteControl control, FormaRegistro forma)
        {
            try
            {
                // A null component, or one whose file does not exist, counts as success because
                // there is nothing to register.
                if (control == null || !File.Exists(control.PathComponente))
                    return true;

                string comando = MontarParametros(control, forma);
                TipoExecucao tipo = ConsultarTipo(control);

                // The expected text is empty, so Sucesso comes back true whenever the run inside
                // the executor completes. For .NET types, the RegAsm text check below is what
                // separates success from failure.
                ExecutorProcesso resultado = ExecutorProcesso.ExecutarProcesso(tipo, comando, string.Empty, true, "", true);
                string msgDebug = string.Empty;

                if (tipo == TipoExecucao.RegistrarNET && forma == FormaRegistro.DesRegistrar)
                    msgDebug = "Registros de tipos cancelados com êxito";
                else if (tipo == TipoExecucao.RegistrarNET && forma == FormaRegistro.Registrar)
                    msgDebug = "Registro de tipos executado com êxito";

                // For RegAsm, success is recognised by its Portuguese-language output; for other
                // tools msgDebug is empty, so the process's own success flag decides.
                if (msgDebug.Length > 0 && resultado.Mensagens.ToLower().IndexOf(msgDebug.ToLower()) > -1)
                    return true;

                return resultado.Sucesso;
            }
            catch (Exception ex)
            {
                CompiladorHelpers.TratarErrosSistemaSemMensagem(ex);
            }

            // Reached only after an exception has been handled above.
            return false;
        }

        private static TipoExecucao ConsultarTipo(ComponenteControl control)
        {
            switch (control.Tipo)
            {
                case TipoComponente.CSharp:
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.ServicoCs:
                    return TipoExecucao.RegistrarNET;
                case TipoComponente.DLL:
                case TipoComponente.OCX:
                    return TipoExecucao.RegistrarVB6;

                // Other component types fall back to cmd.exe, with the empty arguments that
                // MontarParametros returns for them.
                default: return TipoExecucao.Comando;
            }
        }

        private static string MontarParametros(ComponenteControl control, FormaRegistro forma)
        {
            // The path is quoted so that spaces survive. For a DLL being registered, the result is
            // ` "a.dll" /s`.
            string result = " \"" + control.PathComponente + "\"";

            switch (control.Tipo)
            {
                case TipoComponente.CSharp:
                case TipoComponente.VbNet:
                case TipoComponente.ServicoVb:
                case TipoComponente.ServicoCs:

                    if (forma == FormaRegistro.DesRegistrar)
                        result += " /u";
                    else
                        result += " /tlb /codebase";

                    break;

                case TipoComponente.DLL:
                case TipoComponente.OCX:

                    if (forma == FormaRegistro.DesRegistrar)
                        result += " /u /s";
                    else
                        result += " /s";

                    break;

                default: result = string.Empty;
                    break;
            }

            return result;
        }
    }
}
