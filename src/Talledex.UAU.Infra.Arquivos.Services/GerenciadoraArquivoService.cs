/*
 * Gives callers one entry point for file work: most calls pass straight to a private disk-storage
 * instance, while GravarArquivo and ObterArquivo also consult the storage type chosen by
 * configuration through GetInstanceArmazenamento. Values arrive as the interface's Arquivo and are
 * copied field by field into the utility library's Arquivo before being handed on, and listed
 * results are copied back the other way. Writing always lands on disk first; only when the
 * configured store is not the disk store is the same file then sent to that store.
 */
using Talledex.UAU.Infra.Arquivos.Interfaces;
using System.IO;
using Dradevio.Utils;
using System.Collections.Generic;
using System;
using System.Threading.Tasks;
using Arquivo = Talledex.UAU.Infra.Arquivos.Interfaces.Arquivo;

namespace Talledex.UAU.Infra.Arquivos.Services
{
    public class GerenciadoraArquivoService :IGerenciadoraArquivoService
    {
        /// <summary>
        /// Shared by every method of the instance; all directory, existence, listing and move
        /// queries use the local file system no matter which storage is configured.
        /// </summary>
        private readonly ArmazenamentoSistemaArquivo armazenamentoSistemaArquivo = new ArmazenamentoSistemaArquivo();
        public void GravarArquivo(Arquivo arquivo, string caminhoPadrao, bool substituir)
        {
            // The file is written through the configured storage instance obtained here. The disk
            // store writes the bytes to caminhoPadrao; the blob and FTP stores send a local file, so
            // they are given the one written there.
            IArmazenamento armazenamento = GetInstanceArmazenamento();

            Dradevio.Utils.Arquivo novoArquivo = new Dradevio.Utils.Arquivo()
            {
                bytes = arquivo.bytes,
                Diretorio = arquivo.Diretorio,
                Nome = arquivo.Nome,
                Tamanho = arquivo.Tamanho,
                Tipo = arquivo.Tipo,
                Url = arquivo.Url
            };
            armazenamentoSistemaArquivo.GravarArquivo(novoArquivo, caminhoPadrao, substituir);
            if (!(armazenamento is ArmazenamentoSistemaArquivo))
            {
                novoArquivo.Diretorio = caminhoPadrao;
                // Any folder part of Nome is dropped, e.g. "anexos\rel.pdf" becomes "rel.pdf" on
                // Windows, and is paired with Diretorio set to caminhoPadrao for the configured
                // store.
                novoArquivo.Nome = Path.GetFileName(arquivo.Nome);
                armazenamento.GravarArquivo(novoArquivo);
            }
        }

        public bool MoverArquivos(string origem, string destino)
        {
            return armazenamentoSistemaArquivo.MoverArquivos(origem, destino);            
        }

        public bool MoverListaArquivos(List<string> listaDeArquivos, string origem, string destino)
        {
            return armazenamentoSistemaArquivo.MoverArquivos(listaDeArquivos, origem, destino);    
        }

        /// <summary>
        /// Partindo do pressuposto que tenha pedido os bytes
        /// </summary>
        public byte[] ObterArquivo(Arquivo arquivo)
        {
            // Reading goes through the configured storage type, like writing.
            IArmazenamento armazenamento = GetInstanceArmazenamento();
            // Only Url, Nome, Diretorio and Tipo are passed on; the bytes of the object the store
            // returns are handed back as they are.
            Dradevio.Utils.Arquivo arquiv = new Dradevio.Utils.Arquivo()
            {
                Url = arquivo.Url,
                Nome = arquivo.Nome,
                Diretorio = arquivo.Diretorio,
                Tipo = arquivo.Tipo
            };
            var obj = armazenamento.ObterArquivo(arquiv);
            return obj.bytes;
        }

        /// <summary>
        /// Acesso a sistemas de arquivos
        /// </summary>
        /// <param name="diretorio">c:\arquivos</param>
        public DirectoryInfo[] RetornaDiretorios(string diretorio)
        {
            try
            {
                return armazenamentoSistemaArquivo.RetornaDiretorios(diretorio);
            }
            catch (UnauthorizedAccessException e)
            {
                throw e;
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        public List<Arquivo> ListarArquivo(string caminho, Opcao opcao)
        {
            List<Arquivo> listArquivos = new List<Arquivo>();
            Dradevio.Utils.Arquivo arquivo = new Dradevio.Utils.Arquivo()
            {
                Url = caminho
            };
            // The cast converts Opcao to ArmazenamentoSistemaArquivo.Opcoes by underlying numeric
            // value, so the two enums must keep matching values for each option.
            List<Dradevio.Utils.IArquivo> listArqUtils = armazenamentoSistemaArquivo.ListarArquivo(arquivo,(ArmazenamentoSistemaArquivo.Opcoes)opcao);
            if (listArqUtils.Count > 0)
            {
                // Entries are converted in parallel and added under a lock on the result list, so
                // the output holds one entry per listed item but not necessarily in the listing's
                // order; Diretorio is filled from the item's Url.
                var op = Parallel.ForEach(listArqUtils, arq=>
                {
                    Arquivo arq2 = new Arquivo()
                    {
                        bytes = arq.bytes,
                        Diretorio = arq.Url,
                        Nome = arq.Nome,
                        Tamanho = arq.Tamanho,
                        Tipo = arq.Tipo,
                        Url = arq.Url
                    };
                    lock (listArquivos)
                    {
                        listArquivos.Add(arq2);
                    }
                });
            }
            return listArquivos;            
        }

        /// <summary>
        /// Builds a new configuration reader and factory on every call, so each write or read picks
        /// up the storage type configured at that moment.
        /// </summary>
        public static IArmazenamento GetInstanceArmazenamento()
        {
            ConfigArmazenamento armazenamento = new ConfigArmazenamento();
            ArmazenamentoFactory factory = new ArmazenamentoFactory(armazenamento.ObterArmazenamentoArquivo());
            return factory.RetornaTipoArmazenamento();
        }

        public DirectoryInfo RetornaInfoDiretorio(string diretorio)
        {
            return armazenamentoSistemaArquivo.RetornaInfoDiretorio(diretorio);
        }

        public FileInfo[] RetornaArquivos(string diretorio)
        {
            return armazenamentoSistemaArquivo.RetornaArquivos(diretorio);
        }

        public FileInfo RetornaInfoArquivo(string diretorio)
        {
            return armazenamentoSistemaArquivo.RetornaInfoArquivo(diretorio);
        }

        public bool IsArquivo(string caminho)
        {
            return armazenamentoSistemaArquivo.IsArquivo(caminho);

        }

        public bool IsDrive(string valor)
        {
            return armazenamentoSistemaArquivo.IsDrive(valor);
        }

        public bool ExisteArquivo(string caminhoArquivo)
        {
            return armazenamentoSistemaArquivo.ExisteArquivo(caminhoArquivo);
        }

        public bool VerificaAcessoAoDiretorio(string pasta, bool lancarExcessao)
        {
            return armazenamentoSistemaArquivo.VerificaAcessoAoDiretorio(pasta, lancarExcessao);
        }

    }
}
