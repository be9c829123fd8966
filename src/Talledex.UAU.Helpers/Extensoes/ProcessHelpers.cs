using Talledex.UAU.Helpers.Execucao;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.IO;
namespace Talledex.UAU.Helpers.Extensoes {
    /// <summary>
    /// Classe de métodos genéricos para abirir arquivos no Default Windows 
    /// </summary>
    public static class ProcessHelpers {

        /// <summary>
        /// Abrir arquivo utilizando aplicação default do sistema operacional 
        /// </summary>
        /// <param name="arquivo"></param>
        /// <param name="verb">"play, print, open, edit, explore, properties, etc.", defaltv: string.Empty</param>
        /// <param name="arguments"></param>
        /// <param name="exibirPrompt"></param>
        /// <returns></returns>
        /// https://docs.microsoft.com/pt-br/dotnet/api/system.diagnostics.processstartinfo.arguments?view=net-6.0#system-diagnostics-processstartinfo-arguments
        public static IResultValue<bool> AbrirArquivoDefault(FileInfo arquivo, string verb, string arguments, bool exibirPrompt) {
            // A null FileInfo throws at arquivo.Exists before any result is built.
            var result = ResultValueEx.NewResultValue<bool>();
            if (arquivo.Exists) {
                try {
                    // Without UseShellExecute set, this relies on the .NET Framework default of
                    // true; the shell association and Verb are used only because of that default.
                    var prc = new Process {
                        StartInfo = {
                            CreateNoWindow = true,
                            Verb = verb,
                            Arguments = arguments,
                            FileName = arquivo.FullName
                        }
                    };
                    prc.Start();
                    // Disposing only releases the local handle; the started application keeps
                    // running.
                    prc.Dispose();
                    result.AddResultValid(true);
                    result.Status = StatusReturn.Sucesso;
                } catch (Win32Exception ex) {
                    switch (ex.NativeErrorCode) {
                        // Native error 5 is access denied.
                        case 5:
                            result.AddResultValid(false);
                            result.Status = StatusReturn.Atencao;
                            result.AddMessage("Acesso negado! Não foi possível abrir o arquivo, verifique se ele está sendo utilizado por outro processo.", StatusPendencia.Valido, ex.NativeErrorCode.ToString());
                            break;
                        // Native error 1155 means no application is associated with the file type.
                        case 1155:
                            result.AddResultValid(false);
                            result.Status = StatusReturn.Atencao;
                            result.AddMessage("Não foi encontrado o aplicativo padrão para abrir o arquivo. Por favor instale um aplicatico compatível com o arquivo e tente novamente.", StatusPendencia.Valido, ex.NativeErrorCode.ToString());
                            break;
                        default:
                            result.AddResultValid(false);
                            result.Status = StatusReturn.Atencao;
                            result.AddMessage($"Erro ao tentar abrir o arquivo. Código do erro: {ex.NativeErrorCode}. Verifique se o arquivo está corrompido ou se há problemas de associação.", StatusPendencia.Valido, ex.NativeErrorCode.ToString());
                            break;
                    }
                } catch (Exception ex) {
                    result.AddResultValid(false);
                    result.Status = StatusReturn.Error;
                    result.AddError(ex, "", StatusPendencia.Valido, "");
                    // Only this branch sets StatusError; the Win32 branches report Atencao through
                    // a message and not through an error entry.
                    result.StatusError = StatusPendencia.Valido;
                }
            } else {
                result.AddResultValid(false);
                result.Status = StatusReturn.Atencao;
                result.AddMessage("O arquivo " + arquivo.FullName + ", não foi encontrado. Não será possível abrir o arquivo.", StatusPendencia.Valido, "");
            }
            return result;
        }

        /// <summary>
        /// Abre um arquivo de texto utilizando como processo o notepad.exe
        /// </summary>
        /// <param name="fullFileName"></param>
        /// <exception cref="FileNotFoundException"></exception>
        public static void OpenFile(this string fullFileName) {
            // Verificar e caso nao exista lançar erro de não encontato arquivo
            if (string.IsNullOrEmpty(fullFileName) || !Path.IsPathRooted(fullFileName) || string.IsNullOrEmpty(Path.GetFileName(fullFileName)) || !File.Exists(fullFileName)) {
                // The path must be absolute, name a file, and exist; relative paths are rejected
                // even when they would resolve.
                throw new FileNotFoundException("O arquivo informado é inválido ou não é uma arquivo ou não existe no caminho informado. Arquivo: " + fullFileName);
            }
            // EnableRaisingEvents is set in NewNotepadProcess, so the Exited handler disposes the
            // process.
            NewNotepadProcess(fullFileName).Start();
        }

        /// <summary>
        /// Abre um arquivo de texto utilizando como processo o notepad.exe
        /// </summary>
        /// <param name="file"></param>
        /// <exception cref="FileNotFoundException"></exception>
        public static void OpenFile(this FileInfo file) {
            OpenFile(file.FullName);
        }


        /// <summary>
        /// Devolve uma processo já para a execução bem como tarta de eventos e afins.
        /// </summary>
        /// <param name="inputFileFullName"></param>
        private static Process NewNotepadProcess(string inputFileFullName) {

            //Configurar o tipo do processo
            var processo = new Process();
            processo.StartInfo.FileName = "notepad.exe";
            processo.EnableRaisingEvents = true;
            // The path is not quoted; a path with spaces reaches notepad as more than one
            // argument.
            processo.StartInfo.Arguments = $" {inputFileFullName}";

            // Evento associado ao final da execução do processo, lembrando que apenas dispara caso o processo esta com evento "EnableRaisingEvents" == true
            processo.Exited += (s, e) => {
                // Libera os recursos de memória próprios do objeto "Process"
                processo.Dispose();
            };

            // Retorna o processo configurado para o aplicativo notepad com o arquivo especificado
            return processo;
        }


    }
}
